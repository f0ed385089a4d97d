namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfRetourenMat-Objekte
    /// </summary>
    public class PpsFfRetourenMatFactory : EntityFactory<PpsFfRetourenMatItem, PpsFfRetourenMatSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfRetourenMatItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfRetourenMatFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfRetourenMatItem-Objekt.
        /// </summary>
        /// <returns>PpsFfRetourenMatItem</returns>
        public PpsFfRetourenMatItem Create(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, short mandant)
        {
            // The key is belId, belPosId, belIdFa, belPosIdFa, retourart and mandant. The four
            // ints are positional, so keep the document ids ahead of the Fa ids.
            return PpsFfRetourenMatItem.Create(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenMatItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenMatItem GetItem(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, short mandant)
        {
            // Fixed-flag overload: uncommittedSnapshot is always false.
            return PpsFfRetourenMatItem.Fetch(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenMatItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenMatItem GetItem(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, short mandant, bool uncommittedSnapshot)
        {
            // Same six key values as Create and Delete, plus the read-mode flag passed on
            // unchanged.
            return PpsFfRetourenMatItem.Fetch(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfRetourenMatItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, short mandant)
        {
            // Forwards the item's bool result without checks of its own.
            return PpsFfRetourenMatItem.Delete(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenMatSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenMatSet GetList(short mandant)
        {
            // Lists every material return of one client, with uncommittedSnapshot false.
            return PpsFfRetourenMatSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenMatSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenMatSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the read mode chosen by the caller.
            return PpsFfRetourenMatSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenMatSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenMatSet GetList(int belId, int belPosId, short mandant, bool uncommittedSnapshot)
        {
            // Filters by belId and belPosId only, so it spans every belIdFa, belPosIdFa and
            // retourart of that position.
            return PpsFfRetourenMatSet.Fetch(this.Adapter, belId, belPosId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

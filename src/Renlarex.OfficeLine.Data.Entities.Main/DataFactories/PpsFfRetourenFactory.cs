namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfRetouren-Objekte
    /// </summary>
    public class PpsFfRetourenFactory : EntityFactory<PpsFfRetourenItem, PpsFfRetourenSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfRetourenItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfRetourenFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfRetourenItem-Objekt.
        /// </summary>
        /// <returns>PpsFfRetourenItem</returns>
        public PpsFfRetourenItem Create(int belId, int belPosId, short mandant)
        {
            // Return records are keyed by belId, belPosId and mandant, the same shape as the
            // supplied-position key. Both ints are positional.
            return PpsFfRetourenItem.Create(this.Adapter, belId, belPosId, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenItem GetItem(int belId, int belPosId, short mandant)
        {
            // Always passes false for uncommittedSnapshot.
            return PpsFfRetourenItem.Fetch(this.Adapter, belId, belPosId, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenItem GetItem(int belId, int belPosId, short mandant, bool uncommittedSnapshot)
        {
            // Same key as Create and Delete, plus the read-mode flag passed on as given.
            return PpsFfRetourenItem.Fetch(this.Adapter, belId, belPosId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfRetourenItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, short mandant)
        {
            // Returns the item's bool result unchanged.
            return PpsFfRetourenItem.Delete(this.Adapter, belId, belPosId, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenSet GetList(short mandant)
        {
            // Lists all returns of one client, with uncommittedSnapshot false. There is no
            // narrower list by document here.
            return PpsFfRetourenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the caller choosing the read mode.
            return PpsFfRetourenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

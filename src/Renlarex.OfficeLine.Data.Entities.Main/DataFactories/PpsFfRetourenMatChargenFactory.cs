namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfRetourenMatChargen-Objekte
    /// </summary>
    public class PpsFfRetourenMatChargenFactory : EntityFactory<PpsFfRetourenMatChargenItem, PpsFfRetourenMatChargenSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfRetourenMatChargenItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfRetourenMatChargenFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfRetourenMatChargenItem-Objekt.
        /// </summary>
        /// <returns>PpsFfRetourenMatChargenItem</returns>
        public PpsFfRetourenMatChargenItem Create(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string charge, short mandant)
        {
            // This key has seven parts: belId, belPosId, belIdFa, belPosIdFa, retourart, charge
            // and mandant. The four leading ints are positional, so mixing up the document ids
            // with the Fa ids compiles and silently addresses another record.
            return PpsFfRetourenMatChargenItem.Create(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenMatChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenMatChargenItem GetItem(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string charge, short mandant)
        {
            // Always reads with uncommittedSnapshot false.
            return PpsFfRetourenMatChargenItem.Fetch(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenMatChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenMatChargenItem GetItem(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string charge, short mandant, bool uncommittedSnapshot)
        {
            // Same seven key values in the same order as Create and Delete, plus the read-mode
            // flag.
            return PpsFfRetourenMatChargenItem.Fetch(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfRetourenMatChargenItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, string charge, short mandant)
        {
            // Returns the item's bool result unchanged.
            return PpsFfRetourenMatChargenItem.Delete(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, charge, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenMatChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenMatChargenSet GetList(short mandant)
        {
            // Lists all material return batches of one client, with uncommittedSnapshot false.
            return PpsFfRetourenMatChargenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenMatChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenMatChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the caller choosing the read mode.
            return PpsFfRetourenMatChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenMatChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenMatChargenSet GetList(int belId, int belPosId, int belIdFa, int belPosIdFa, string retourart, short mandant, bool uncommittedSnapshot)
        {
            // Lists the batches of one material return: every key part except charge, including
            // retourart.
            return PpsFfRetourenMatChargenSet.Fetch(this.Adapter, belId, belPosId, belIdFa, belPosIdFa, retourart, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfRetourenLgChargen-Objekte
    /// </summary>
    public class PpsFfRetourenLgChargenFactory : EntityFactory<PpsFfRetourenLgChargenItem, PpsFfRetourenLgChargenSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfRetourenLgChargenItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfRetourenLgChargenFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfRetourenLgChargenItem-Objekt.
        /// </summary>
        /// <returns>PpsFfRetourenLgChargenItem</returns>
        public PpsFfRetourenLgChargenItem Create(int belId, int belPosId, int platzId, string charge, short mandant)
        {
            // The key is belId, belPosId, platzId, charge and mandant. The batch string comes
            // before mandant here, whereas the supplied-position batch factory puts it after.
            return PpsFfRetourenLgChargenItem.Create(this.Adapter, belId, belPosId, platzId, charge, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenLgChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenLgChargenItem GetItem(int belId, int belPosId, int platzId, string charge, short mandant)
        {
            // Always passes false for uncommittedSnapshot.
            return PpsFfRetourenLgChargenItem.Fetch(this.Adapter, belId, belPosId, platzId, charge, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenLgChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenLgChargenItem GetItem(int belId, int belPosId, int platzId, string charge, short mandant, bool uncommittedSnapshot)
        {
            // Same five key values in the same order as Create and Delete, plus the read-mode
            // flag.
            return PpsFfRetourenLgChargenItem.Fetch(this.Adapter, belId, belPosId, platzId, charge, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfRetourenLgChargenItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int platzId, string charge, short mandant)
        {
            // Returns the item's bool result without changes.
            return PpsFfRetourenLgChargenItem.Delete(this.Adapter, belId, belPosId, platzId, charge, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLgChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLgChargenSet GetList(short mandant)
        {
            // Lists every return batch row of one client, with uncommittedSnapshot false.
            return PpsFfRetourenLgChargenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLgChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLgChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the caller choosing the read mode.
            return PpsFfRetourenLgChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLgChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLgChargenSet GetList(int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // Lists the batches of one return storage place: the item key without charge, with
            // mandant following platzId.
            return PpsFfRetourenLgChargenSet.Fetch(this.Adapter, belId, belPosId, platzId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

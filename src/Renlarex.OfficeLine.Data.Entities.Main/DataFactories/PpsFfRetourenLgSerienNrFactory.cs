namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfRetourenLgSerienNr-Objekte
    /// </summary>
    public class PpsFfRetourenLgSerienNrFactory : EntityFactory<PpsFfRetourenLgSerienNrItem, PpsFfRetourenLgSerienNrSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfRetourenLgSerienNrItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfRetourenLgSerienNrFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfRetourenLgSerienNrItem-Objekt.
        /// </summary>
        /// <returns>PpsFfRetourenLgSerienNrItem</returns>
        public PpsFfRetourenLgSerienNrItem Create(int belId, int belPosId, int platzId, string serienNr, short mandant)
        {
            // The key is belId, belPosId, platzId, serienNr and mandant. The serial comes before
            // mandant, mirroring the return batch factory but not the supplied-position serial
            // factory.
            return PpsFfRetourenLgSerienNrItem.Create(this.Adapter, belId, belPosId, platzId, serienNr, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenLgSerienNrItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenLgSerienNrItem GetItem(int belId, int belPosId, int platzId, string serienNr, short mandant)
        {
            // Convenience overload with uncommittedSnapshot fixed to false.
            return PpsFfRetourenLgSerienNrItem.Fetch(this.Adapter, belId, belPosId, platzId, serienNr, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenLgSerienNrItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenLgSerienNrItem GetItem(int belId, int belPosId, int platzId, string serienNr, short mandant, bool uncommittedSnapshot)
        {
            // Same key as Create and Delete, with the read-mode flag forwarded unchanged.
            return PpsFfRetourenLgSerienNrItem.Fetch(this.Adapter, belId, belPosId, platzId, serienNr, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfRetourenLgSerienNrItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int platzId, string serienNr, short mandant)
        {
            // Passes on the item's bool result as is.
            return PpsFfRetourenLgSerienNrItem.Delete(this.Adapter, belId, belPosId, platzId, serienNr, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLgSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLgSerienNrSet GetList(short mandant)
        {
            // Lists all return serial rows of one client, with uncommittedSnapshot false.
            return PpsFfRetourenLgSerienNrSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLgSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLgSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the caller choosing the read mode.
            return PpsFfRetourenLgSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLgSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLgSerienNrSet GetList(int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // Lists the serials of one return storage place: the item key without serienNr.
            return PpsFfRetourenLgSerienNrSet.Fetch(this.Adapter, belId, belPosId, platzId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

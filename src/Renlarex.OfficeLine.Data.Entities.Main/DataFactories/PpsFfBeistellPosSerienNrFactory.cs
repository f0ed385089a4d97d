namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfBeistellPosSerienNr-Objekte
    /// </summary>
    public class PpsFfBeistellPosSerienNrFactory : EntityFactory<PpsFfBeistellPosSerienNrItem, PpsFfBeistellPosSerienNrSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfBeistellPosSerienNrItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfBeistellPosSerienNrFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfBeistellPosSerienNrItem-Objekt.
        /// </summary>
        /// <returns>PpsFfBeistellPosSerienNrItem</returns>
        public PpsFfBeistellPosSerienNrItem Create(int belId, int belPosId, int platzId, short mandant, string seriennummer)
        {
            // The key is belId, belPosId, platzId, mandant and seriennummer. Here the string comes
            // last, after mandant, while the return-side serial factory puts it before mandant.
            // Keep each factory's own order when calling it.
            return PpsFfBeistellPosSerienNrItem.Create(this.Adapter, belId, belPosId, platzId, mandant, seriennummer);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosSerienNrItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosSerienNrItem GetItem(int belId, int belPosId, int platzId, short mandant, string seriennummer)
        {
            // Fixed-flag overload: uncommittedSnapshot is always false here.
            return PpsFfBeistellPosSerienNrItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, seriennummer, false);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosSerienNrItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosSerienNrItem GetItem(int belId, int belPosId, int platzId, short mandant, string seriennummer, bool uncommittedSnapshot)
        {
            // Takes the same key as Create and Delete plus the read-mode flag, which is passed
            // through as given.
            return PpsFfBeistellPosSerienNrItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, seriennummer, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfBeistellPosSerienNrItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int platzId, short mandant, string seriennummer)
        {
            // Returns the bool from the item's Delete without changing it.
            return PpsFfBeistellPosSerienNrItem.Delete(this.Adapter, belId, belPosId, platzId, mandant, seriennummer);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosSerienNrSet GetList(short mandant)
        {
            // Lists every serial row of one client, with uncommittedSnapshot false.
            return PpsFfBeistellPosSerienNrSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide serial list with the read mode chosen by the caller.
            return PpsFfBeistellPosSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosSerienNrSet GetList(int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // Lists the serials of one storage place of one position, i.e. the item key without
            // seriennummer.
            return PpsFfBeistellPosSerienNrSet.Fetch(this.Adapter, belId, belPosId, platzId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfMaRmSerienNr-Objekte
    /// </summary>
    public class PpsFfMaRmSerienNrFactory : EntityFactory<PpsFfMaRmSerienNrItem, PpsFfMaRmSerienNrSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfMaRmSerienNrItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfMaRmSerienNrFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfMaRmSerienNrItem-Objekt.
        /// </summary>
        /// <returns>PpsFfMaRmSerienNrItem</returns>
        public PpsFfMaRmSerienNrItem Create(int rueckmeldungId, string seriennummer, short mandant)
        {
            // The key is rueckmeldungId, seriennummer and mandant, in the same order as the
            // feedback batch factory, with the serial in place of the batch.
            return PpsFfMaRmSerienNrItem.Create(this.Adapter, rueckmeldungId, seriennummer, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfMaRmSerienNrItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMaRmSerienNrItem GetItem(int rueckmeldungId, string seriennummer, short mandant)
        {
            // Always reads with uncommittedSnapshot false.
            return PpsFfMaRmSerienNrItem.Fetch(this.Adapter, rueckmeldungId, seriennummer, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfMaRmSerienNrItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMaRmSerienNrItem GetItem(int rueckmeldungId, string seriennummer, short mandant, bool uncommittedSnapshot)
        {
            // Same key as Create and Delete; the read-mode flag is forwarded unchanged.
            return PpsFfMaRmSerienNrItem.Fetch(this.Adapter, rueckmeldungId, seriennummer, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfMaRmSerienNrItem in der Datenhaltung
        /// </summary>
        public bool Delete(int rueckmeldungId, string seriennummer, short mandant)
        {
            // Forwards the item's bool result without checks of its own.
            return PpsFfMaRmSerienNrItem.Delete(this.Adapter, rueckmeldungId, seriennummer, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaRmSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaRmSerienNrSet GetList(short mandant)
        {
            // Lists every feedback serial row of one client, with uncommittedSnapshot false.
            return PpsFfMaRmSerienNrSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaRmSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaRmSerienNrSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the caller choosing the read mode.
            return PpsFfMaRmSerienNrSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaRmSerienNrSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaRmSerienNrSet GetList(int rueckmeldungId, short mandant, bool uncommittedSnapshot)
        {
            // Lists the serials of one feedback: the item key without seriennummer.
            return PpsFfMaRmSerienNrSet.Fetch(this.Adapter, rueckmeldungId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

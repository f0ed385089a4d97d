namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfMaRmChargen-Objekte
    /// </summary>
    public class PpsFfMaRmChargenFactory : EntityFactory<PpsFfMaRmChargenItem, PpsFfMaRmChargenSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfMaRmChargenItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfMaRmChargenFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfMaRmChargenItem-Objekt.
        /// </summary>
        /// <returns>PpsFfMaRmChargenItem</returns>
        public PpsFfMaRmChargenItem Create(int rueckmeldungId, string charge, short mandant)
        {
            // The key is rueckmeldungId, charge and mandant, with the string between the id and
            // the client. The batch factories for positions and returns order these differently,
            // so calls cannot be copied between them.
            return PpsFfMaRmChargenItem.Create(this.Adapter, rueckmeldungId, charge, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfMaRmChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMaRmChargenItem GetItem(int rueckmeldungId, string charge, short mandant)
        {
            // Convenience overload that always passes false for uncommittedSnapshot.
            return PpsFfMaRmChargenItem.Fetch(this.Adapter, rueckmeldungId, charge, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfMaRmChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMaRmChargenItem GetItem(int rueckmeldungId, string charge, short mandant, bool uncommittedSnapshot)
        {
            // Same three key values as Create and Delete, plus the read-mode flag passed on
            // unchanged.
            return PpsFfMaRmChargenItem.Fetch(this.Adapter, rueckmeldungId, charge, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfMaRmChargenItem in der Datenhaltung
        /// </summary>
        public bool Delete(int rueckmeldungId, string charge, short mandant)
        {
            // Returns the item's bool result unchanged.
            return PpsFfMaRmChargenItem.Delete(this.Adapter, rueckmeldungId, charge, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaRmChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaRmChargenSet GetList(short mandant)
        {
            // Lists all feedback batch rows of one client, with uncommittedSnapshot false.
            return PpsFfMaRmChargenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaRmChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaRmChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the read mode chosen by the caller.
            return PpsFfMaRmChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaRmChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaRmChargenSet GetList(int rueckmeldungId, short mandant, bool uncommittedSnapshot)
        {
            // Lists the batches of one feedback (rueckmeldungId): the item key without charge.
            return PpsFfMaRmChargenSet.Fetch(this.Adapter, rueckmeldungId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

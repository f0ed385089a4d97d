namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfBestellmengen-Objekte
    /// </summary>
    public class PpsFfBestellmengenFactory : EntityFactory<PpsFfBestellmengenItem, PpsFfBestellmengenSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfBestellmengenItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfBestellmengenFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfBestellmengenItem-Objekt.
        /// </summary>
        /// <returns>PpsFfBestellmengenItem</returns>
        public PpsFfBestellmengenItem Create(int vorPosID, short mandant)
        {
            // Order-quantity records are keyed by vorPosID and mandant only. Create, GetItem and
            // Delete all use that same pair.
            return PpsFfBestellmengenItem.Create(this.Adapter, vorPosID, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfBestellmengenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBestellmengenItem GetItem(int vorPosID, short mandant)
        {
            // Always reads with uncommittedSnapshot false.
            return PpsFfBestellmengenItem.Fetch(this.Adapter, vorPosID, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfBestellmengenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBestellmengenItem GetItem(int vorPosID, short mandant, bool uncommittedSnapshot)
        {
            // Same key as Create; the read-mode flag is forwarded unchanged.
            return PpsFfBestellmengenItem.Fetch(this.Adapter, vorPosID, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfBestellmengenItem in der Datenhaltung
        /// </summary>
        public bool Delete(int vorPosID, short mandant)
        {
            // Passes on the item's bool result as is.
            return PpsFfBestellmengenItem.Delete(this.Adapter, vorPosID, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBestellmengenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBestellmengenSet GetList(short mandant)
        {
            // Lists every order-quantity row of one client, with uncommittedSnapshot false. This
            // factory offers no narrower list by vorPosID.
            return PpsFfBestellmengenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBestellmengenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBestellmengenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the caller choosing the read mode.
            return PpsFfBestellmengenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfMatBeigestellt-Objekte
    /// </summary>
    public class PpsFfMatBeigestelltFactory : EntityFactory<PpsFfMatBeigestelltItem, PpsFfMatBeigestelltSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfMatBeigestelltItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfMatBeigestelltFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfMatBeigestelltItem-Objekt.
        /// </summary>
        /// <returns>PpsFfMatBeigestelltItem</returns>
        public PpsFfMatBeigestelltItem Create(int beistellId, short mandant)
        {
            // Single records are keyed by beistellId and mandant. The filtered list below selects
            // by vorPosID instead, a value that is not part of this key.
            return PpsFfMatBeigestelltItem.Create(this.Adapter, beistellId, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfMatBeigestelltItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMatBeigestelltItem GetItem(int beistellId, short mandant)
        {
            // Fixed-flag overload: uncommittedSnapshot is always false.
            return PpsFfMatBeigestelltItem.Fetch(this.Adapter, beistellId, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfMatBeigestelltItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMatBeigestelltItem GetItem(int beistellId, short mandant, bool uncommittedSnapshot)
        {
            // Same key as Create and Delete, plus the read-mode flag as given.
            return PpsFfMatBeigestelltItem.Fetch(this.Adapter, beistellId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfMatBeigestelltItem in der Datenhaltung
        /// </summary>
        public bool Delete(int beistellId, short mandant)
        {
            // Returns the item's bool result unchanged.
            return PpsFfMatBeigestelltItem.Delete(this.Adapter, beistellId, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMatBeigestelltSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMatBeigestelltSet GetList(short mandant)
        {
            // Lists all supplied-material rows of one client, with uncommittedSnapshot false.
            return PpsFfMatBeigestelltSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMatBeigestelltSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMatBeigestelltSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the read mode chosen by the caller.
            return PpsFfMatBeigestelltSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMatBeigestelltSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMatBeigestelltSet GetList(int vorPosID, short mandant, bool uncommittedSnapshot)
        {
            // Filters by vorPosID rather than by the beistellId key, so it can return several
            // records for one position.
            return PpsFfMatBeigestelltSet.Fetch(this.Adapter, vorPosID, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfBeistellPos-Objekte
    /// </summary>
    public class PpsFfBeistellPosFactory : EntityFactory<PpsFfBeistellPosItem, PpsFfBeistellPosSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfBeistellPosItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfBeistellPosFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfBeistellPosItem-Objekt.
        /// </summary>
        /// <returns>PpsFfBeistellPosItem</returns>
        public PpsFfBeistellPosItem Create(int belId, int belPosId, short mandant)
        {
            // The key here is belId, belPosId and mandant. It has no platzId, unlike the place,
            // batch and serial factories of the same position. Both ints are positional, so
            // swapping belId and belPosId still compiles.
            return PpsFfBeistellPosItem.Create(this.Adapter, belId, belPosId, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosItem GetItem(int belId, int belPosId, short mandant)
        {
            // Convenience overload that always reads with uncommittedSnapshot set to false.
            return PpsFfBeistellPosItem.Fetch(this.Adapter, belId, belPosId, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosItem GetItem(int belId, int belPosId, short mandant, bool uncommittedSnapshot)
        {
            // Same key as Create and Delete; only the read-mode flag is added, and it is passed on
            // as given.
            return PpsFfBeistellPosItem.Fetch(this.Adapter, belId, belPosId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfBeistellPosItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, short mandant)
        {
            // Returns whatever bool the item's Delete reports. The factory itself neither checks
            // nor throws.
            return PpsFfBeistellPosItem.Delete(this.Adapter, belId, belPosId, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosSet GetList(short mandant)
        {
            // Lists every position of one client (mandant), always with uncommittedSnapshot false.
            return PpsFfBeistellPosSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the read-mode flag chosen by the caller.
            return PpsFfBeistellPosSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosSet GetList(int belId, short mandant, bool uncommittedSnapshot)
        {
            // Filters by belId only, so it returns all positions of one document for the client
            // rather than a single one.
            return PpsFfBeistellPosSet.Fetch(this.Adapter, belId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfBeistellPosLager-Objekte
    /// </summary>
    public class PpsFfBeistellPosLagerFactory : EntityFactory<PpsFfBeistellPosLagerItem, PpsFfBeistellPosLagerSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfBeistellPosLagerItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfBeistellPosLagerFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfBeistellPosLagerItem-Objekt.
        /// </summary>
        /// <returns>PpsFfBeistellPosLagerItem</returns>
        public PpsFfBeistellPosLagerItem Create(int belId, int belPosId, int platzId, short mandant)
        {
            // The key is belId, belPosId, platzId and mandant. The three leading ints are
            // positional, so callers must keep this order; a mix-up compiles and addresses another
            // record.
            return PpsFfBeistellPosLagerItem.Create(this.Adapter, belId, belPosId, platzId, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosLagerItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosLagerItem GetItem(int belId, int belPosId, int platzId, short mandant)
        {
            // Always passes false for uncommittedSnapshot; use the overload below to choose
            // otherwise.
            return PpsFfBeistellPosLagerItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosLagerItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosLagerItem GetItem(int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // Same four key values as Create and Delete, with the read-mode flag forwarded
            // unchanged.
            return PpsFfBeistellPosLagerItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfBeistellPosLagerItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int platzId, short mandant)
        {
            // Forwards the item's bool result unchanged; no extra check here.
            return PpsFfBeistellPosLagerItem.Delete(this.Adapter, belId, belPosId, platzId, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosLagerSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosLagerSet GetList(short mandant)
        {
            // All place rows of one client, read with uncommittedSnapshot false.
            return PpsFfBeistellPosLagerSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosLagerSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosLagerSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the caller deciding the read mode.
            return PpsFfBeistellPosLagerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosLagerSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosLagerSet GetList(int belId, int belPosId, short mandant, bool uncommittedSnapshot)
        {
            // Lists all places of one position: the full key without platzId.
            return PpsFfBeistellPosLagerSet.Fetch(this.Adapter, belId, belPosId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

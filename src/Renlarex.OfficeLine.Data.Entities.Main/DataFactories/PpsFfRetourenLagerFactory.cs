namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfRetourenLager-Objekte
    /// </summary>
    public class PpsFfRetourenLagerFactory : EntityFactory<PpsFfRetourenLagerItem, PpsFfRetourenLagerSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfRetourenLagerItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfRetourenLagerFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfRetourenLagerItem-Objekt.
        /// </summary>
        /// <returns>PpsFfRetourenLagerItem</returns>
        public PpsFfRetourenLagerItem Create(int belId, int belPosId, int platzId, short mandant)
        {
            // The key is belId, belPosId, platzId and mandant. The three ints are positional, so
            // callers must keep this order.
            return PpsFfRetourenLagerItem.Create(this.Adapter, belId, belPosId, platzId, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenLagerItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenLagerItem GetItem(int belId, int belPosId, int platzId, short mandant)
        {
            // Fixed-flag overload that always reads with uncommittedSnapshot false.
            return PpsFfRetourenLagerItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfRetourenLagerItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfRetourenLagerItem GetItem(int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // Same four key values as Create and Delete, plus the read-mode flag forwarded
            // unchanged.
            return PpsFfRetourenLagerItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfRetourenLagerItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int platzId, short mandant)
        {
            // Forwards the item's bool result unchanged.
            return PpsFfRetourenLagerItem.Delete(this.Adapter, belId, belPosId, platzId, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLagerSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLagerSet GetList(short mandant)
        {
            // Lists every return storage row of one client, with uncommittedSnapshot false.
            return PpsFfRetourenLagerSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLagerSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLagerSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the read mode chosen by the caller.
            return PpsFfRetourenLagerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfRetourenLagerSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfRetourenLagerSet GetList(int belId, int belPosId, short mandant, bool uncommittedSnapshot)
        {
            // Lists all places of one return position: the item key without platzId.
            return PpsFfRetourenLagerSet.Fetch(this.Adapter, belId, belPosId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

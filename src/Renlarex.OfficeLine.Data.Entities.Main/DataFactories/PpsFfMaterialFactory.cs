namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfMaterial-Objekte
    /// </summary>
    public class PpsFfMaterialFactory : EntityFactory<PpsFfMaterialItem, PpsFfMaterialSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfMaterialItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfMaterialFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfMaterialItem-Objekt.
        /// </summary>
        /// <returns>PpsFfMaterialItem</returns>
        public PpsFfMaterialItem Create(int belPosIDFa, short mandant, int vorPosID)
        {
            // The key is belPosIDFa, mandant and vorPosID, with mandant in the middle rather than
            // last. Both ints are positional, so swapping them still compiles and addresses
            // another record.
            return PpsFfMaterialItem.Create(this.Adapter, belPosIDFa, mandant, vorPosID);
        }

        /// <summary>
        /// Liefert ein PpsFfMaterialItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMaterialItem GetItem(int belPosIDFa, short mandant, int vorPosID)
        {
            // Always passes false for uncommittedSnapshot.
            return PpsFfMaterialItem.Fetch(this.Adapter, belPosIDFa, mandant, vorPosID, false);
        }

        /// <summary>
        /// Liefert ein PpsFfMaterialItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMaterialItem GetItem(int belPosIDFa, short mandant, int vorPosID, bool uncommittedSnapshot)
        {
            // Same three key values in the same order as Create and Delete, plus the read-mode
            // flag.
            return PpsFfMaterialItem.Fetch(this.Adapter, belPosIDFa, mandant, vorPosID, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfMaterialItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belPosIDFa, short mandant, int vorPosID)
        {
            // Forwards the item's bool result unchanged.
            return PpsFfMaterialItem.Delete(this.Adapter, belPosIDFa, mandant, vorPosID);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaterialSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaterialSet GetList(short mandant)
        {
            // Lists every material row of one client, with uncommittedSnapshot false.
            return PpsFfMaterialSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaterialSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaterialSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Client-wide list with the read mode chosen by the caller.
            return PpsFfMaterialSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMaterialSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMaterialSet GetList(int vorPosID, short mandant, bool uncommittedSnapshot)
        {
            // Lists by vorPosID across all belPosIDFa values. Note that vorPosID comes first here
            // but last in the item key.
            return PpsFfMaterialSet.Fetch(this.Adapter, vorPosID, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

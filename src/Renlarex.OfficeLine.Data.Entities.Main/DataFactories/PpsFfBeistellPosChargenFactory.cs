namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfBeistellPosChargen-Objekte
    /// </summary>
    public class PpsFfBeistellPosChargenFactory : EntityFactory<PpsFfBeistellPosChargenItem, PpsFfBeistellPosChargenSet>
    {
        #region --- Konstruktoren zum Erstellen ---

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfBeistellPosChargenItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfBeistellPosChargenFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion


        #region --- Factorymethoden ---
        /// <summary>
        /// Erstellt ein neues PpsFfBeistellPosChargenItem-Objekt.
        /// </summary>
        /// <returns>PpsFfBeistellPosChargenItem</returns>
        public PpsFfBeistellPosChargenItem Create(int belId, int belPosId, int platzId, short mandant, string charge)
        {
            // Forwards to the item's static Create with this factory's adapter, so the new item is
            // bound to the same data access as every other call here. The key is belId, belPosId,
            // platzId, mandant and charge, in that order; the three int arguments are positional,
            // so a swapped pair still compiles and only shows up as a wrong key.
            return PpsFfBeistellPosChargenItem.Create(this.Adapter, belId, belPosId, platzId, mandant, charge);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosChargenItem GetItem(int belId, int belPosId, int platzId, short mandant, string charge)
        {
            // Short form of the overload below: it always passes false for uncommittedSnapshot.
            // Callers that need the other read mode must use the six-argument overload.
            return PpsFfBeistellPosChargenItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, charge, false);
        }

        /// <summary>
        /// Liefert ein PpsFfBeistellPosChargenItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfBeistellPosChargenItem GetItem(int belId, int belPosId, int platzId, short mandant, string charge, bool uncommittedSnapshot)
        {
            // The same five key values as Create and Delete, so a record made here can be found
            // again with identical arguments. The flag goes through unchanged.
            return PpsFfBeistellPosChargenItem.Fetch(this.Adapter, belId, belPosId, platzId, mandant, charge, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfBeistellPosChargenItem in der Datenhaltung
        /// </summary>
        public bool Delete(int belId, int belPosId, int platzId, short mandant, string charge)
        {
            // Hands back the item's own bool result unchanged; this factory adds no check of its
            // own before the delete.
            return PpsFfBeistellPosChargenItem.Delete(this.Adapter, belId, belPosId, platzId, mandant, charge);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosChargenSet GetList(short mandant)
        {
            // Lists all batch rows of one client (mandant) with uncommittedSnapshot fixed to
            // false.
            return PpsFfBeistellPosChargenSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosChargenSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // Same client-wide list as above, but the read-mode flag is chosen by the caller.
            return PpsFfBeistellPosChargenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfBeistellPosChargenSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfBeistellPosChargenSet GetList(int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
        {
            // Narrows the list to one storage place of one position: the full key without charge.
            // Argument order matches GetItem minus the charge.
            return PpsFfBeistellPosChargenSet.Fetch(this.Adapter, belId, belPosId, platzId, mandant, uncommittedSnapshot);
        }
        #endregion
    }
}

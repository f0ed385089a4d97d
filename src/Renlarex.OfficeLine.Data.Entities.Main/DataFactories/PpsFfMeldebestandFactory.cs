namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Die implementierte Datenfabrik für PpsFfMeldebestand-Objekte
    /// </summary>
    public class PpsFfMeldebestandFactory : EntityFactory<PpsFfMeldebestandItem, PpsFfMeldebestandSet>
    {
        #region Konstruktoren zum Erstellen

        /// <summary>
        /// Erstellt eine neue Instanz der Fabrik zur Erstellung von PpsFfMeldebestandItem-Daten.
        /// </summary>
        /// <param name="adapter">Objektadapter zur Bereitstellung des Datenbankzugriffs auf dieses Entity.</param>
        public PpsFfMeldebestandFactory(IEntityAdapter adapter) : base(adapter)
        { }

        #endregion

        #region Factorymethoden

        /// <summary>
        /// Erstellt ein neues PpsFfMeldebestandItem-Objekt.
        /// </summary>
        /// <returns>PpsFfMeldebestandItem</returns>
        public PpsFfMeldebestandItem Create(string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
        {
            // Reorder-level records are keyed by lagerkennung, artikelnummer, auspraegungId and
            // mandant. The two leading strings are positional, so swapping storage and article
            // still compiles and only shows up as a wrong key.
            return PpsFfMeldebestandItem.Create(this.Adapter, lagerkennung, artikelnummer, auspraegungId, mandant);
        }

        /// <summary>
        /// Liefert ein PpsFfMeldebestandItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMeldebestandItem GetItem(string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
        {
            // Convenience overload that always reads with uncommittedSnapshot false.
            return PpsFfMeldebestandItem.Fetch(this.Adapter, lagerkennung, artikelnummer, auspraegungId, mandant, false);
        }

        /// <summary>
        /// Liefert ein PpsFfMeldebestandItem-Datenobjekt mit den angegebenen Eigenschaften
        /// </summary>
        public PpsFfMeldebestandItem GetItem(string lagerkennung, string artikelnummer, int auspraegungId, short mandant, bool uncommittedSnapshot)
        {
            // Same four key values as Create and Delete, with the read-mode flag forwarded
            // unchanged.
            return PpsFfMeldebestandItem.Fetch(this.Adapter, lagerkennung, artikelnummer, auspraegungId, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Löscht ein existierendes PpsFfMeldebestandItem in der Datenhaltung
        /// </summary>
        public bool Delete(string lagerkennung, string artikelnummer, int auspraegungId, short mandant)
        {
            // Passes on the item's bool result as is.
            return PpsFfMeldebestandItem.Delete(this.Adapter, lagerkennung, artikelnummer, auspraegungId, mandant);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMeldebestandSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMeldebestandSet GetList(short mandant)
        {
            // Lists all reorder levels of one client, with uncommittedSnapshot false.
            return PpsFfMeldebestandSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMeldebestandSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMeldebestandSet GetList(short mandant, bool uncommittedSnapshot)
        {
            // As above, with the caller choosing the read mode.
            return PpsFfMeldebestandSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMeldebestandSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMeldebestandSet GetListByArtikelVarianten(string artikelnummer, short mandant, int auspraegungId, bool uncommittedSnapshot)
        {
            // Selects by article and variant for every storage location. Here mandant sits between
            // artikelnummer and auspraegungId, unlike in the item key, and is passed in that same
            // order.
            return PpsFfMeldebestandSet.FetchByArtikelVarianten(this.Adapter, artikelnummer, mandant, auspraegungId, uncommittedSnapshot);
        }

        /// <summary>
        /// Liefert eine Liste von PpsFfMeldebestandSet-Datenobjekten, die den Rückgabeparametern entsprechen.
        /// </summary>
        public PpsFfMeldebestandSet GetListByLagerorte(short mandant, string lagerkennung, bool uncommittedSnapshot)
        {
            // Selects by storage location for every article. Here mandant comes before
            // lagerkennung, again differing from the item key's order.
            return PpsFfMeldebestandSet.FetchByLagerorte(this.Adapter, mandant, lagerkennung, uncommittedSnapshot);
        }

        #endregion
    }
}

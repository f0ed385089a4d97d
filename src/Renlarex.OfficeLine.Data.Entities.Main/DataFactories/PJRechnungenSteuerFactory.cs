namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PJRechnungenSteuerFactory
    /// </summary>
    public class PJRechnungenSteuerFactory : EntityFactory<PJRechnungenSteuerItem, PJRechnungenSteuerSet>
    {
        /// <summary>
        /// Initializes a new instance of the PJRechnungenSteuerFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PJRechnungenSteuerFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PJRechnungenSteuerItem Create(int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
        {
            // The five arguments form the full key and are passed on in the order the item
            // expects; swapping two ints or two shorts still compiles but builds a different key.
            return PJRechnungenSteuerItem.Create(this.Adapter, belID, rechnungBelID, erfassungstyp, mandant, steuercode);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PJRechnungenSteuerItem GetItem(int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
        {
            // Reads the committed state; the false flag is the only difference from the overload
            // below.
            return PJRechnungenSteuerItem.Fetch(this.Adapter, belID, rechnungBelID, erfassungstyp, mandant, steuercode, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PJRechnungenSteuerItem GetItem(int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode, bool uncommittedSnapshot)
        {
            // Passing true lets the read see an uncommitted snapshot, so the item returned may
            // reflect changes not yet saved.
            return PJRechnungenSteuerItem.Fetch(this.Adapter, belID, rechnungBelID, erfassungstyp, mandant, steuercode, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(int belID, int rechnungBelID, int erfassungstyp, short mandant, short steuercode)
        {
            // Needs every key part; a single wrong value matches no record and yields false rather
            // than an error.
            return PJRechnungenSteuerItem.Delete(this.Adapter, belID, rechnungBelID, erfassungstyp, mandant, steuercode);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PJRechnungenSteuerSet GetList(short mandant)
        {
            // Lists every record of this company only; no other filter is applied here.
            return PJRechnungenSteuerSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PJRechnungenSteuerSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PJRechnungenSteuerSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Narrows the list to one receipt pair and entry type within a company, leaving out only
        /// the tax code of the key, so several tax codes can come back.
        /// </summary>
        public PJRechnungenSteuerSet GetList(int belID, int rechnungBelID, int erfassungstyp, short mandant, bool uncommittedSnapshot)
        {
            // The argument order here matches the key order of Create, without the last key part.
            return PJRechnungenSteuerSet.Fetch(this.Adapter, belID, rechnungBelID, erfassungstyp, mandant, uncommittedSnapshot);
        }
    }
}

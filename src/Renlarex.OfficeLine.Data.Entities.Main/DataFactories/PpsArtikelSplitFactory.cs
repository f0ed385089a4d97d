namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// Data Access Factory for PpsArtikelSplitFactory
    /// </summary>
    public class PpsArtikelSplitFactory : EntityFactory<PpsArtikelSplitItem, PpsArtikelSplitSet>
    {
        /// <summary>
        /// Initializes a new instance of the PpsArtikelSplitFactory class, using a specified data adapter.
        /// </summary>
        /// <param name="adapter">IEntityAdapter object which is used for all data access operations.</param>
        public PpsArtikelSplitFactory(Renlarex.OfficeLine.Data.IEntityAdapter adapter)
            : base(adapter)
        {
        }

        /// <summary>
        /// Creates a new item.
        /// </summary>
        public PpsArtikelSplitItem Create(short mandant, string artikelnummerQuelle, int auspraegungIDQuelle, short splitIndex)
        {
            // Here the company comes first in the key, while the filtered list below takes the
            // article number first; keep each call in its own order.
            return PpsArtikelSplitItem.Create(this.Adapter, mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsArtikelSplitItem GetItem(short mandant, string artikelnummerQuelle, int auspraegungIDQuelle, short splitIndex)
        {
            // Reads the committed split entry.
            return PpsArtikelSplitItem.Fetch(this.Adapter, mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex, false);
        }

        /// <summary>
        /// Returns itemobject
        /// </summary>
        public PpsArtikelSplitItem GetItem(short mandant, string artikelnummerQuelle, int auspraegungIDQuelle, short splitIndex, bool uncommittedSnapshot)
        {
            // True allows reading an uncommitted snapshot of the split entry.
            return PpsArtikelSplitItem.Fetch(this.Adapter, mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex, uncommittedSnapshot);
        }

        /// <summary>
        /// Deletes the record that is identified with the primary keys of the entity.
        /// </summary>
        /// <returns>True if the record was deleted.</returns>
        public bool Delete(short mandant, string artikelnummerQuelle, int auspraegungIDQuelle, short splitIndex)
        {
            // All four key parts, including the split index, must match; otherwise false is
            // returned.
            return PpsArtikelSplitItem.Delete(this.Adapter, mandant, artikelnummerQuelle, auspraegungIDQuelle, splitIndex);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsArtikelSplitSet GetList(short mandant)
        {
            // Lists the splits of every source article in the company.
            return PpsArtikelSplitSet.Fetch(this.Adapter, mandant, false);
        }

        /// <summary>
        /// Returns all instances.
        /// </summary>
        public PpsArtikelSplitSet GetList(short mandant, bool uncommittedSnapshot)
        {
            return PpsArtikelSplitSet.Fetch(this.Adapter, mandant, uncommittedSnapshot);
        }

        /// <summary>
        /// Returns all split indexes of one source article and variant, leaving out only the split
        /// index of the key.
        /// </summary>
        public PpsArtikelSplitSet GetList(string artikelnummerQuelle, short mandant, int auspraegungIDQuelle, bool uncommittedSnapshot)
        {
            // The article number comes before the company here, unlike in Create and GetItem.
            return PpsArtikelSplitSet.Fetch(this.Adapter, artikelnummerQuelle, mandant, auspraegungIDQuelle, uncommittedSnapshot);
        }
    }
}

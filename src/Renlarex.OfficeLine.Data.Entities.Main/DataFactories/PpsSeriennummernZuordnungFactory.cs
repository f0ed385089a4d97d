using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    /// <summary>
    /// DataFactory for PpsSeriennummernZuordnungItem
    /// </summary>
    public class PpsSeriennummernZuordnungFactory : EntityFactory<PpsSeriennummernZuordnungItem, PpsSeriennummernZuordnungSet>
    {
        /// <summary>
        /// Create a new PpsSeriennummernZuordnungFactory object.
        /// </summary>
        public PpsSeriennummernZuordnungFactory(IEntityAdapter adapter) : base (adapter)
        {
        }

		/// <summary>
		/// Creates a new item with the given primary key
		/// </summary>
		public PpsSeriennummernZuordnungItem Create(String artikelnummerParent, int auspraegungIdParent, String serienNrParent, int belIDFa, short mandant, String artikelnummerChild, int auspraegungIdChild, String serienNrChild)
		{
			// The key has eight parts: parent article, variant id and serial number, a production
			// order id, the company, then the same three for the child. The order below must be
			// kept, because several neighbouring parameters share a type.
			return PpsSeriennummernZuordnungItem.Create(base.Adapter, artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is fetched 
        /// from the database and set into the new connection object
        /// </summary>
        public PpsSeriennummernZuordnungItem GetItem(String artikelnummerParent, int auspraegungIdParent, String serienNrParent, int belIDFa, short mandant, String artikelnummerChild, int auspraegungIdChild, String serienNrChild)
        {
			// All eight key parts must match, so one link row identifies one parent and child
			// serial pair within one order. Reads committed data because false is passed.
			return PpsSeriennummernZuordnungItem.Fetch(base.Adapter, artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild, false);
        }

		/// <summary>
		/// A new database connection instance is created and the item with the given primary key is fetched 
		/// from the database and set into the new connection object
		/// </summary>
		public PpsSeriennummernZuordnungItem GetItem(String artikelnummerParent, int auspraegungIdParent, String serienNrParent, int belIDFa, short mandant, String artikelnummerChild, int auspraegungIdChild, String serienNrChild, bool uncommittedSnapshot)
		{
			// The same eight-part key in the same order, followed by the snapshot flag.
			return PpsSeriennummernZuordnungItem.Fetch(base.Adapter, artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild, uncommittedSnapshot);
		}

        /// <summary>
        /// A new database connection instance is created and the item with the given primary key is deleted from the database
        /// </summary>
        public bool Delete(String artikelnummerParent, int auspraegungIdParent, String serienNrParent, int belIDFa, short mandant, String artikelnummerChild, int auspraegungIdChild, String serienNrChild)
        {
            // Removes exactly one parent and child link; other links of the same parent serial
            // number stay.
            return PpsSeriennummernZuordnungItem.Delete(base.Adapter, artikelnummerParent, auspraegungIdParent, serienNrParent, belIDFa, mandant, artikelnummerChild, auspraegungIdChild, serienNrChild);
        }


        public PpsSeriennummernZuordnungSet GetList(short mandant)
        {
			// Lists every serial-number link of the company regardless of order or article;
			// committed read.
			return PpsSeriennummernZuordnungSet.Fetch(base.Adapter, mandant, false);
        }

		public PpsSeriennummernZuordnungSet GetList(short mandant, bool uncommittedSnapshot)
		{
			// Company-wide list, with uncommittedSnapshot forwarded.
			return PpsSeriennummernZuordnungSet.Fetch(base.Adapter, mandant, uncommittedSnapshot);
		}

    }
}

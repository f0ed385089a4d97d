/*
 * Handles records keyed by mandant and kennung by forwarding to static methods on
 * BewertungssaetzeItem and, for lists filtered by mandant, on BewertungssaetzeSet, with the
 * inherited Adapter first. The class holds no fields, so nothing is cached between calls.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BewertungssaetzeFactory : EntityFactory<BewertungssaetzeItem, BewertungssaetzeSet>
    {
        public BewertungssaetzeFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BewertungssaetzeItem Create(System.Int16 mandant, System.String kennung)
        {
            return BewertungssaetzeItem.Create(Adapter, mandant, kennung);
        }
        //Fetch
        public BewertungssaetzeItem GetItem(System.Int16 mandant, System.String kennung)
        {
            // false is supplied for uncommittedSnapshot; the overload below lets the caller
            // choose.
            return BewertungssaetzeItem.Fetch(Adapter, mandant, kennung, false);
        }
        public BewertungssaetzeItem GetItem(System.Int16 mandant, System.String kennung, System.Boolean uncommittedSnapshot)
        {
            return BewertungssaetzeItem.Fetch(Adapter, mandant, kennung, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 mandant, System.String kennung)
        {
            // Uses the same two-part key as fetch and returns the item type's Boolean as it is.
            return BewertungssaetzeItem.Delete(Adapter, mandant, kennung);
        }

		//Fetch all items
		public BewertungssaetzeSet GetList(Int16 mandant)
		{
			// Lists by mandant only, so kennung plays no part.
			return BewertungssaetzeSet.Fetch(Adapter, mandant, false);
		}
		public BewertungssaetzeSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BewertungssaetzeSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}

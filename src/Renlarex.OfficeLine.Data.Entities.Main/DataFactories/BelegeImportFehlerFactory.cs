/*
 * Forwards create, fetch, delete and list requests for records keyed by itemID and mandant to
 * BelegeImportFehlerItem and BelegeImportFehlerSet, with the inherited Adapter as first argument.
 * It has the same key shape as BelegeImportDetailFactory but targets its own item and set types.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegeImportFehlerFactory : EntityFactory<BelegeImportFehlerItem, BelegeImportFehlerSet>
    {
        public BelegeImportFehlerFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegeImportFehlerItem Create(System.Int32 itemID, System.Int16 mandant)
        {
            return BelegeImportFehlerItem.Create(Adapter, itemID, mandant);
        }
        //Fetch
        public BelegeImportFehlerItem GetItem(System.Int32 itemID, System.Int16 mandant)
        {
            // Passes false for uncommittedSnapshot; callers who need the other value use the
            // overload below.
            return BelegeImportFehlerItem.Fetch(Adapter, itemID, mandant, false);
        }
        public BelegeImportFehlerItem GetItem(System.Int32 itemID, System.Int16 mandant, System.Boolean uncommittedSnapshot)
        {
            return BelegeImportFehlerItem.Fetch(Adapter, itemID, mandant, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int32 itemID, System.Int16 mandant)
        {
            return BelegeImportFehlerItem.Delete(Adapter, itemID, mandant);
        }

		//Fetch all items
		public BelegeImportFehlerSet GetList(Int16 mandant)
		{
			// mandant is the only filter handed on to the set type; itemID plays no part in the
			// list.
			return BelegeImportFehlerSet.Fetch(Adapter, mandant, false);
		}
		public BelegeImportFehlerSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BelegeImportFehlerSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}

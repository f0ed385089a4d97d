/*
 * Turns calls for records keyed by itemID and mandant into static calls on BelegeImportDetailItem
 * and BelegeImportDetailSet, placing the inherited Adapter first. Each overload without
 * uncommittedSnapshot passes false, so callers only name the flag when they want it true.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegeImportDetailFactory : EntityFactory<BelegeImportDetailItem, BelegeImportDetailSet>
    {
        public BelegeImportDetailFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegeImportDetailItem Create(System.Int32 itemID, System.Int16 mandant)
        {
            return BelegeImportDetailItem.Create(Adapter, itemID, mandant);
        }
        //Fetch
        public BelegeImportDetailItem GetItem(System.Int32 itemID, System.Int16 mandant)
        {
            // itemID comes before mandant in the single-record methods; the list methods take
            // mandant as their only key argument.
            return BelegeImportDetailItem.Fetch(Adapter, itemID, mandant, false);
        }
        public BelegeImportDetailItem GetItem(System.Int32 itemID, System.Int16 mandant, System.Boolean uncommittedSnapshot)
        {
            return BelegeImportDetailItem.Fetch(Adapter, itemID, mandant, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int32 itemID, System.Int16 mandant)
        {
            // Returns the Boolean from BelegeImportDetailItem.Delete unchanged; nothing here
            // checks first that the record exists.
            return BelegeImportDetailItem.Delete(Adapter, itemID, mandant);
        }

		//Fetch all items
		public BelegeImportDetailSet GetList(Int16 mandant)
		{
			// mandant is the only filter handed on; itemID is not used here.
			return BelegeImportDetailSet.Fetch(Adapter, mandant, false);
		}
		public BelegeImportDetailSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BelegeImportDetailSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}

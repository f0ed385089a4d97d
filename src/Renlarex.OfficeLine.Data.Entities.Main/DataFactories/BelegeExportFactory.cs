/*
 * Maps calls for records keyed by mandant, belID and exportTan onto static methods of
 * BelegeExportItem and BelegeExportSet. It adds the inherited Adapter and, where the caller leaves
 * it out, false for uncommittedSnapshot. Results come back exactly as the static methods return
 * them.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegeExportFactory : EntityFactory<BelegeExportItem, BelegeExportSet>
    {
        public BelegeExportFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegeExportItem Create(System.Int16 mandant, System.Int32 belID, System.Int32 exportTan)
        {
            return BelegeExportItem.Create(Adapter, mandant, belID, exportTan);
        }
        //Fetch
        public BelegeExportItem GetItem(System.Int16 mandant, System.Int32 belID, System.Int32 exportTan)
        {
            // belID and exportTan are both Int32, so the compiler cannot catch them being swapped;
            // the order here must match the one the item type expects.
            return BelegeExportItem.Fetch(Adapter, mandant, belID, exportTan, false);
        }
        public BelegeExportItem GetItem(System.Int16 mandant, System.Int32 belID, System.Int32 exportTan, System.Boolean uncommittedSnapshot)
        {
            return BelegeExportItem.Fetch(Adapter, mandant, belID, exportTan, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 mandant, System.Int32 belID, System.Int32 exportTan)
        {
            return BelegeExportItem.Delete(Adapter, mandant, belID, exportTan);
        }

		//Fetch all items
		public BelegeExportSet GetList(Int16 mandant)
		{
			// Lists by mandant alone; belID and exportTan play no part.
			return BelegeExportSet.Fetch(Adapter, mandant, false);
		}
		public BelegeExportSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BelegeExportSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}

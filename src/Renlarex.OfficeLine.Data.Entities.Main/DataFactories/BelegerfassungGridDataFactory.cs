/*
 * Routes calls for grid records keyed by erfassungstyp, gridField and belegkennzeichen to static
 * methods of BelegerfassungGridDataItem and BelegerfassungGridDataSet, with the inherited Adapter
 * in front. Unlike the factories scoped by mandant, its list methods take no filter.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegerfassungGridDataFactory : EntityFactory<BelegerfassungGridDataItem, BelegerfassungGridDataSet>
    {
        public BelegerfassungGridDataFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegerfassungGridDataItem Create(System.Int16 erfassungstyp, System.String gridField, System.String belegkennzeichen)
        {
            return BelegerfassungGridDataItem.Create(Adapter, erfassungstyp, gridField, belegkennzeichen);
        }
        //Fetch
        public BelegerfassungGridDataItem GetItem(System.Int16 erfassungstyp, System.String gridField, System.String belegkennzeichen)
        {
            // The key order is erfassungstyp (Int16), then gridField and belegkennzeichen as two
            // strings; swapping the two strings compiles but names a different record. The
            // snapshot flag is false here.
            return BelegerfassungGridDataItem.Fetch(Adapter, erfassungstyp, gridField, belegkennzeichen, false);
        }
        public BelegerfassungGridDataItem GetItem(System.Int16 erfassungstyp, System.String gridField, System.String belegkennzeichen, System.Boolean uncommittedSnapshot)
        {
            return BelegerfassungGridDataItem.Fetch(Adapter, erfassungstyp, gridField, belegkennzeichen, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 erfassungstyp, System.String gridField, System.String belegkennzeichen)
        {
            // Takes the three key parts in the same order as fetch and returns the item type's
            // Boolean as it is.
            return BelegerfassungGridDataItem.Delete(Adapter, erfassungstyp, gridField, belegkennzeichen);
        }

		//Fetch all items
		public BelegerfassungGridDataSet GetList()
		{
			// No argument besides the adapter and the false flag restricts what is listed.
			return BelegerfassungGridDataSet.Fetch(Adapter, false);
		}
		public BelegerfassungGridDataSet GetList(Boolean uncommittedSnapshot)
		{
			return BelegerfassungGridDataSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

/*
 * Forwards create, fetch and delete calls to BelegartenWorkflowItem for records keyed by belegart,
 * folgebelegart, mandant and erfassungstyp, and list calls to BelegartenWorkflowSet, each with the
 * inherited Adapter first. The four key parts travel in the same order in every call. A change to
 * that order in the item type therefore needs the same change in all three single-record methods.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegartenWorkflowFactory : EntityFactory<BelegartenWorkflowItem, BelegartenWorkflowSet>
    {
        public BelegartenWorkflowFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegartenWorkflowItem Create(System.String belegart, System.String folgebelegart, System.Int16 mandant, System.Int16 erfassungstyp)
        {
            return BelegartenWorkflowItem.Create(Adapter, belegart, folgebelegart, mandant, erfassungstyp);
        }
        //Fetch
        public BelegartenWorkflowItem GetItem(System.String belegart, System.String folgebelegart, System.Int16 mandant, System.Int16 erfassungstyp)
        {
            // The two string key parts come before the two Int16 parts; because both are plain
            // strings, swapping belegart and folgebelegart would still compile but address a
            // different record.
            return BelegartenWorkflowItem.Fetch(Adapter, belegart, folgebelegart, mandant, erfassungstyp, false);
        }
        public BelegartenWorkflowItem GetItem(System.String belegart, System.String folgebelegart, System.Int16 mandant, System.Int16 erfassungstyp, System.Boolean uncommittedSnapshot)
        {
            return BelegartenWorkflowItem.Fetch(Adapter, belegart, folgebelegart, mandant, erfassungstyp, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String belegart, System.String folgebelegart, System.Int16 mandant, System.Int16 erfassungstyp)
        {
            return BelegartenWorkflowItem.Delete(Adapter, belegart, folgebelegart, mandant, erfassungstyp);
        }

		//Fetch all items
		public BelegartenWorkflowSet GetList(Int16 mandant)
		{
			// The list is narrowed only by mandant, not by the other key parts; the snapshot flag
			// is false.
			return BelegartenWorkflowSet.Fetch(Adapter, mandant, false);
		}
		public BelegartenWorkflowSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BelegartenWorkflowSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}

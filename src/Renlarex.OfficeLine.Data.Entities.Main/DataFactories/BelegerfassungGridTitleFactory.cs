/*
 * Maps grid title requests keyed by erfassungstyp, gridTemplate, gridLeft and belegkennzeichen
 * onto static methods of BelegerfassungGridTitleItem, and list requests onto
 * BelegerfassungGridTitleSet, with the inherited Adapter first. Its key is the grid field key
 * without gridPosType and gridRow.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegerfassungGridTitleFactory : EntityFactory<BelegerfassungGridTitleItem, BelegerfassungGridTitleSet>
    {
        public BelegerfassungGridTitleFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegerfassungGridTitleItem Create(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridLeft, System.String belegkennzeichen)
        {
            return BelegerfassungGridTitleItem.Create(Adapter, erfassungstyp, gridTemplate, gridLeft, belegkennzeichen);
        }
        //Fetch
        public BelegerfassungGridTitleItem GetItem(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridLeft, System.String belegkennzeichen)
        {
            // erfassungstyp, gridTemplate and gridLeft are all Int16, so only convention keeps
            // their order and any swap still compiles. The flag is false.
            return BelegerfassungGridTitleItem.Fetch(Adapter, erfassungstyp, gridTemplate, gridLeft, belegkennzeichen, false);
        }
        public BelegerfassungGridTitleItem GetItem(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridLeft, System.String belegkennzeichen, System.Boolean uncommittedSnapshot)
        {
            return BelegerfassungGridTitleItem.Fetch(Adapter, erfassungstyp, gridTemplate, gridLeft, belegkennzeichen, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridLeft, System.String belegkennzeichen)
        {
            // Takes the same four key parts in the same order as fetch and returns the item type's
            // Boolean unchanged.
            return BelegerfassungGridTitleItem.Delete(Adapter, erfassungstyp, gridTemplate, gridLeft, belegkennzeichen);
        }

		//Fetch all items
		public BelegerfassungGridTitleSet GetList()
		{
			// Lists with no filter beyond the adapter and a false flag.
			return BelegerfassungGridTitleSet.Fetch(Adapter, false);
		}
		public BelegerfassungGridTitleSet GetList(Boolean uncommittedSnapshot)
		{
			return BelegerfassungGridTitleSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

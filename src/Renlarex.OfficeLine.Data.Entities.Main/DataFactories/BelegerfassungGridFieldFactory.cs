/*
 * Forwards create, fetch and delete to BelegerfassungGridFieldItem for grid field records
 * identified by six key parts: erfassungstyp, gridTemplate, gridPosType, gridRow, gridLeft and
 * belegkennzeichen. Unfiltered list requests go to BelegerfassungGridFieldSet. The inherited
 * Adapter goes first in each call, and no argument is altered.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BelegerfassungGridFieldFactory : EntityFactory<BelegerfassungGridFieldItem, BelegerfassungGridFieldSet>
    {
        public BelegerfassungGridFieldFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BelegerfassungGridFieldItem Create(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridPosType, System.Int16 gridRow, System.Int16 gridLeft, System.String belegkennzeichen)
        {
            return BelegerfassungGridFieldItem.Create(Adapter, erfassungstyp, gridTemplate, gridPosType, gridRow, gridLeft, belegkennzeichen);
        }
        //Fetch
        public BelegerfassungGridFieldItem GetItem(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridPosType, System.Int16 gridRow, System.Int16 gridLeft, System.String belegkennzeichen)
        {
            // Five of the six key parts are Int16, so the compiler accepts any reordering of them;
            // gridRow and gridLeft in particular must stay in this order or the call asks for
            // another record. Only the string belegkennzeichen is protected by its type. The flag
            // is false.
            return BelegerfassungGridFieldItem.Fetch(Adapter, erfassungstyp, gridTemplate, gridPosType, gridRow, gridLeft, belegkennzeichen, false);
        }
        public BelegerfassungGridFieldItem GetItem(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridPosType, System.Int16 gridRow, System.Int16 gridLeft, System.String belegkennzeichen, System.Boolean uncommittedSnapshot)
        {
            return BelegerfassungGridFieldItem.Fetch(Adapter, erfassungstyp, gridTemplate, gridPosType, gridRow, gridLeft, belegkennzeichen, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.Int16 erfassungstyp, System.Int16 gridTemplate, System.Int16 gridPosType, System.Int16 gridRow, System.Int16 gridLeft, System.String belegkennzeichen)
        {
            // Delete uses the same six parts in the same order as fetch; if the two orders
            // differed, a delete would hit a record other than the one fetched.
            return BelegerfassungGridFieldItem.Delete(Adapter, erfassungstyp, gridTemplate, gridPosType, gridRow, gridLeft, belegkennzeichen);
        }

		//Fetch all items
		public BelegerfassungGridFieldSet GetList()
		{
			// An unfiltered list: only the adapter and the false flag are passed.
			return BelegerfassungGridFieldSet.Fetch(Adapter, false);
		}
		public BelegerfassungGridFieldSet GetList(Boolean uncommittedSnapshot)
		{
			return BelegerfassungGridFieldSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

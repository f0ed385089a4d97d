/*
 * Maps create, fetch and delete for records keyed by the string sEinstellungsGUID and the Int16
 * spalte onto BilanzEinstellungenDetsSpItem, and unfiltered lists onto
 * BilanzEinstellungenDetsSpSet, with the inherited Adapter in front. Because the two key parts
 * differ in type, the compiler rejects them in the wrong order.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BilanzEinstellungenDetsSpFactory : EntityFactory<BilanzEinstellungenDetsSpItem, BilanzEinstellungenDetsSpSet>
    {
        public BilanzEinstellungenDetsSpFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BilanzEinstellungenDetsSpItem Create(System.String sEinstellungsGUID, System.Int16 spalte)
        {
            return BilanzEinstellungenDetsSpItem.Create(Adapter, sEinstellungsGUID, spalte);
        }
        //Fetch
        public BilanzEinstellungenDetsSpItem GetItem(System.String sEinstellungsGUID, System.Int16 spalte)
        {
            // Passes false for uncommittedSnapshot; the overload below forwards the caller's
            // choice.
            return BilanzEinstellungenDetsSpItem.Fetch(Adapter, sEinstellungsGUID, spalte, false);
        }
        public BilanzEinstellungenDetsSpItem GetItem(System.String sEinstellungsGUID, System.Int16 spalte, System.Boolean uncommittedSnapshot)
        {
            return BilanzEinstellungenDetsSpItem.Fetch(Adapter, sEinstellungsGUID, spalte, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String sEinstellungsGUID, System.Int16 spalte)
        {
            // Returns the Boolean from BilanzEinstellungenDetsSpItem.Delete without change.
            return BilanzEinstellungenDetsSpItem.Delete(Adapter, sEinstellungsGUID, spalte);
        }

		//Fetch all items
		public BilanzEinstellungenDetsSpSet GetList()
		{
			// No key part narrows the list; the snapshot flag is false.
			return BilanzEinstellungenDetsSpSet.Fetch(Adapter, false);
		}
		public BilanzEinstellungenDetsSpSet GetList(Boolean uncommittedSnapshot)
		{
			return BilanzEinstellungenDetsSpSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

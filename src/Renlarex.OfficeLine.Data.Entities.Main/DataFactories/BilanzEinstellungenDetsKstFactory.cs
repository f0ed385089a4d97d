/*
 * Routes create, fetch and delete for records keyed by sEinstellungsGUID and konto to
 * BilanzEinstellungenDetsKstItem, and unfiltered lists to BilanzEinstellungenDetsKstSet, with the
 * inherited Adapter in front. Both key parts are strings, so the compiler does not enforce their
 * order.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BilanzEinstellungenDetsKstFactory : EntityFactory<BilanzEinstellungenDetsKstItem, BilanzEinstellungenDetsKstSet>
    {
        public BilanzEinstellungenDetsKstFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BilanzEinstellungenDetsKstItem Create(System.String sEinstellungsGUID, System.String konto)
        {
            return BilanzEinstellungenDetsKstItem.Create(Adapter, sEinstellungsGUID, konto);
        }
        //Fetch
        public BilanzEinstellungenDetsKstItem GetItem(System.String sEinstellungsGUID, System.String konto)
        {
            // sEinstellungsGUID comes first and konto second; reversing them would compile yet ask
            // for a different record. The flag is false.
            return BilanzEinstellungenDetsKstItem.Fetch(Adapter, sEinstellungsGUID, konto, false);
        }
        public BilanzEinstellungenDetsKstItem GetItem(System.String sEinstellungsGUID, System.String konto, System.Boolean uncommittedSnapshot)
        {
            return BilanzEinstellungenDetsKstItem.Fetch(Adapter, sEinstellungsGUID, konto, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String sEinstellungsGUID, System.String konto)
        {
            // Takes the key in the same order as fetch and returns the item type's Boolean
            // unchanged.
            return BilanzEinstellungenDetsKstItem.Delete(Adapter, sEinstellungsGUID, konto);
        }

		//Fetch all items
		public BilanzEinstellungenDetsKstSet GetList()
		{
			// The list is not narrowed by sEinstellungsGUID or by anything else.
			return BilanzEinstellungenDetsKstSet.Fetch(Adapter, false);
		}
		public BilanzEinstellungenDetsKstSet GetList(Boolean uncommittedSnapshot)
		{
			return BilanzEinstellungenDetsKstSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

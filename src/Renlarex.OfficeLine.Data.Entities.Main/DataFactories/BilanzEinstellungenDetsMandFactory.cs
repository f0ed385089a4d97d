/*
 * Forwards requests for records keyed by sEinstellungsGUID and mandantUndBezeichnung to
 * BilanzEinstellungenDetsMandItem, and unfiltered list requests to BilanzEinstellungenDetsMandSet,
 * each time with the inherited Adapter. The second key part is a string here, not the Int16
 * mandant that other factories use, so it is passed on just as the caller formed it.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BilanzEinstellungenDetsMandFactory : EntityFactory<BilanzEinstellungenDetsMandItem, BilanzEinstellungenDetsMandSet>
    {
        public BilanzEinstellungenDetsMandFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BilanzEinstellungenDetsMandItem Create(System.String sEinstellungsGUID, System.String mandantUndBezeichnung)
        {
            return BilanzEinstellungenDetsMandItem.Create(Adapter, sEinstellungsGUID, mandantUndBezeichnung);
        }
        //Fetch
        public BilanzEinstellungenDetsMandItem GetItem(System.String sEinstellungsGUID, System.String mandantUndBezeichnung)
        {
            // Both key parts are strings, so a swapped pair still compiles; the flag is false.
            return BilanzEinstellungenDetsMandItem.Fetch(Adapter, sEinstellungsGUID, mandantUndBezeichnung, false);
        }
        public BilanzEinstellungenDetsMandItem GetItem(System.String sEinstellungsGUID, System.String mandantUndBezeichnung, System.Boolean uncommittedSnapshot)
        {
            return BilanzEinstellungenDetsMandItem.Fetch(Adapter, sEinstellungsGUID, mandantUndBezeichnung, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String sEinstellungsGUID, System.String mandantUndBezeichnung)
        {
            // Uses the same key order as fetch and returns the item type's Boolean unchanged.
            return BilanzEinstellungenDetsMandItem.Delete(Adapter, sEinstellungsGUID, mandantUndBezeichnung);
        }

		//Fetch all items
		public BilanzEinstellungenDetsMandSet GetList()
		{
			// An unfiltered list: only the adapter and the false flag go to the set type.
			return BilanzEinstellungenDetsMandSet.Fetch(Adapter, false);
		}
		public BilanzEinstellungenDetsMandSet GetList(Boolean uncommittedSnapshot)
		{
			return BilanzEinstellungenDetsMandSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

/*
 * Forwards calls for records keyed by sAuswertungsID, mandant and sEinstellungsGUID to
 * BilanzEinstellungenItem, and list calls filtered by mandant to BilanzEinstellungenSet, with the
 * inherited Adapter in front. The two string key parts sit on either side of mandant, so a swap of
 * those two strings is the only reordering that would compile unnoticed.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BilanzEinstellungenFactory : EntityFactory<BilanzEinstellungenItem, BilanzEinstellungenSet>
    {
        public BilanzEinstellungenFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BilanzEinstellungenItem Create(System.String sAuswertungsID, System.Int16 mandant, System.String sEinstellungsGUID)
        {
            return BilanzEinstellungenItem.Create(Adapter, sAuswertungsID, mandant, sEinstellungsGUID);
        }
        //Fetch
        public BilanzEinstellungenItem GetItem(System.String sAuswertungsID, System.Int16 mandant, System.String sEinstellungsGUID)
        {
            // The key order is sAuswertungsID, mandant, sEinstellungsGUID, the same as in Create
            // and Delete; the flag is false.
            return BilanzEinstellungenItem.Fetch(Adapter, sAuswertungsID, mandant, sEinstellungsGUID, false);
        }
        public BilanzEinstellungenItem GetItem(System.String sAuswertungsID, System.Int16 mandant, System.String sEinstellungsGUID, System.Boolean uncommittedSnapshot)
        {
            return BilanzEinstellungenItem.Fetch(Adapter, sAuswertungsID, mandant, sEinstellungsGUID, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String sAuswertungsID, System.Int16 mandant, System.String sEinstellungsGUID)
        {
            // Returns the item type's Boolean as it is.
            return BilanzEinstellungenItem.Delete(Adapter, sAuswertungsID, mandant, sEinstellungsGUID);
        }

		//Fetch all items
		public BilanzEinstellungenSet GetList(Int16 mandant)
		{
			// Lists by mandant alone; sAuswertungsID and sEinstellungsGUID do not filter.
			return BilanzEinstellungenSet.Fetch(Adapter, mandant, false);
		}
		public BilanzEinstellungenSet GetList(Int16 mandant, Boolean uncommittedSnapshot)
		{
			return BilanzEinstellungenSet.Fetch(Adapter, mandant, uncommittedSnapshot);
		}
	}
	#endregion
}

/*
 * Forwards calls for records keyed by the single string sEinstellungsGUID to
 * BilanzEinstellungenDetsItem and BilanzEinstellungenDetsSet, with the inherited Adapter added.
 * The key is passed as a string exactly as given; this class does not parse or check it as a GUID.
 */
#region Using directives
using System;
using Renlarex.OfficeLine.Data;

#endregion

namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    #region DataFactory derived from DataFactoryBase
    public class BilanzEinstellungenDetsFactory : EntityFactory<BilanzEinstellungenDetsItem, BilanzEinstellungenDetsSet>
    {
        public BilanzEinstellungenDetsFactory(IEntityAdapter adapter) : base(adapter) { }

        //Create
        public BilanzEinstellungenDetsItem Create(System.String sEinstellungsGUID)
        {
            return BilanzEinstellungenDetsItem.Create(Adapter, sEinstellungsGUID);
        }
        //Fetch
        public BilanzEinstellungenDetsItem GetItem(System.String sEinstellungsGUID)
        {
            // Same as the next overload, with uncommittedSnapshot false.
            return BilanzEinstellungenDetsItem.Fetch(Adapter, sEinstellungsGUID, false);
        }
        public BilanzEinstellungenDetsItem GetItem(System.String sEinstellungsGUID, System.Boolean uncommittedSnapshot)
        {
            return BilanzEinstellungenDetsItem.Fetch(Adapter, sEinstellungsGUID, uncommittedSnapshot);
        }
        //Delete with primary keys
        public System.Boolean Delete(System.String sEinstellungsGUID)
        {
            return BilanzEinstellungenDetsItem.Delete(Adapter, sEinstellungsGUID);
        }

		//Fetch all items
		public BilanzEinstellungenDetsSet GetList()
		{
			// No mandant or other filter is passed, unlike the factories in this namespace that
			// are scoped by mandant.
			return BilanzEinstellungenDetsSet.Fetch(Adapter, false);
		}
		public BilanzEinstellungenDetsSet GetList(Boolean uncommittedSnapshot)
		{
			return BilanzEinstellungenDetsSet.Fetch(Adapter, uncommittedSnapshot);
		}
	}
	#endregion
}

/*
 * Provides create, fetch, delete and list access to AdressenformateItem records keyed by a single
 * string land, delegating each call to the item or set type together with the base class's
 * Adapter.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AdressenformateFactory : EntityFactory<AdressenformateItem, AdressenformateSet>
	{
        #region Constructors			
		public AdressenformateFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		public AdressenformateItem Create(string land)
		{
			return AdressenformateItem.Create( this.Adapter, land);
		}

		public AdressenformateItem GetItem(string land)
		{
			return AdressenformateItem.Fetch( this.Adapter, land, false);
		}

		public AdressenformateItem GetItem(string land, bool uncommittedSnapshot)
		{
			return AdressenformateItem.Fetch( this.Adapter, land, uncommittedSnapshot);
		}

		public bool Delete(string land)
		{
			return AdressenformateItem.Delete( this.Adapter, land);
		}

		/// <summary>
		/// Unlike the address factories, lists take no mandant: the whole set is fetched, with
		/// uncommittedSnapshot false here.
		/// </summary>
		public AdressenformateSet GetList()
		{
			return AdressenformateSet.Fetch( this.Adapter, false);
		}

		public AdressenformateSet GetList(bool uncommittedSnapshot)
		{
			return AdressenformateSet.Fetch( this.Adapter, uncommittedSnapshot);
		}
        #endregion
	}
}

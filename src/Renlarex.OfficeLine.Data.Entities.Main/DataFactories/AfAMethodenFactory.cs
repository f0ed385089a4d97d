/*
 * Offers create, fetch, delete and list operations for AfAMethodenItem records identified by one
 * string, tabelle, each forwarding to the item or set type with the Adapter kept by the
 * EntityFactory base.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AfAMethodenFactory : EntityFactory<AfAMethodenItem, AfAMethodenSet>
	{
        #region Constructors			
		public AfAMethodenFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		public AfAMethodenItem Create(string tabelle)
		{
			return AfAMethodenItem.Create( this.Adapter, tabelle);
		}

		public AfAMethodenItem GetItem(string tabelle)
		{
			return AfAMethodenItem.Fetch( this.Adapter, tabelle, false);
		}

		public AfAMethodenItem GetItem(string tabelle, bool uncommittedSnapshot)
		{
			return AfAMethodenItem.Fetch( this.Adapter, tabelle, uncommittedSnapshot);
		}

		public bool Delete(string tabelle)
		{
			return AfAMethodenItem.Delete( this.Adapter, tabelle);
		}

		/// <summary>
		/// Fetches the whole set with uncommittedSnapshot false; no method of this factory takes a
		/// mandant.
		/// </summary>
		public AfAMethodenSet GetList()
		{
			return AfAMethodenSet.Fetch( this.Adapter, false);
		}

		public AfAMethodenSet GetList(bool uncommittedSnapshot)
		{
			return AfAMethodenSet.Fetch( this.Adapter, uncommittedSnapshot);
		}
        #endregion
	}
}

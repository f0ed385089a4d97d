/*
 * Forwards calls for AfAMethodenSubItem records, addressed by tabelle and iD, to static members of
 * the item and set types with the base class's Adapter. Lists come either whole or restricted to
 * one tabelle.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
    using System.Data.SqlTypes;
    using Renlarex.OfficeLine.Data;

	public class AfAMethodenSubFactory : EntityFactory<AfAMethodenSubItem, AfAMethodenSubSet>
	{
        #region Constructors			
		public AfAMethodenSubFactory(IEntityAdapter adapter) : base(adapter)
		{ }
        #endregion

        #region Methoden
		/// <summary>
		/// Create receives only tabelle while GetItem and Delete also require iD, so the iD of a
		/// new item is not passed in by this call.
		/// </summary>
		public AfAMethodenSubItem Create(string tabelle)
		{
			return AfAMethodenSubItem.Create( this.Adapter, tabelle);
		}

		public AfAMethodenSubItem GetItem(string tabelle, int iD)
		{
			return AfAMethodenSubItem.Fetch( this.Adapter, tabelle, iD, false);
		}

		public AfAMethodenSubItem GetItem(string tabelle, int iD, bool uncommittedSnapshot)
		{
			return AfAMethodenSubItem.Fetch( this.Adapter, tabelle, iD, uncommittedSnapshot);
		}

		public bool Delete(string tabelle, int iD)
		{
			return AfAMethodenSubItem.Delete( this.Adapter, tabelle, iD);
		}

		public AfAMethodenSubSet GetList()
		{
			return AfAMethodenSubSet.Fetch( this.Adapter, false);
		}

		public AfAMethodenSubSet GetList(bool uncommittedSnapshot)
		{
			return AfAMethodenSubSet.Fetch( this.Adapter, uncommittedSnapshot);
		}

		public AfAMethodenSubSet GetList(string tabelle, bool uncommittedSnapshot)
		{
			return AfAMethodenSubSet.Fetch( this.Adapter, tabelle, uncommittedSnapshot);
		}
        #endregion
	}
}

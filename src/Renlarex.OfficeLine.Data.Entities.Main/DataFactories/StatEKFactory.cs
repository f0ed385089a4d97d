using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatEK.
	/// </summary>
	public class StatEKFactory: EntityFactory<StatEKItem, StatEKSet>
	{
		/// <summary>
		/// A purchase statistic row is keyed by belPosId and mandant, so each position has at most
		/// one row per company. Create, GetItem and Delete all take these two values in this order.
		/// GetList returns every row of the company, and the overload with uncommittedSnapshot
		/// passes the flag on.
		/// </summary>
		public StatEKFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatEKItem.
		/// </summary>
		public StatEKItem Create(int belPosId, short mandant)
		{ return StatEKItem.Create(this.Adapter, belPosId, mandant); }

		/// <summary>
		/// Gets a StatEKItem from the database.
		/// </summary>
		public StatEKItem GetItem(int belPosId, short mandant)
		{ return StatEKItem.Fetch(this.Adapter, belPosId, mandant); }

		/// <summary>
		/// Gets a StatEKItem from the database.
		/// </summary>
		public StatEKItem GetItem(int belPosId, short mandant, bool uncommittedSnapshot)
		{ return StatEKItem.Fetch(this.Adapter, belPosId, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int belPosId, short mandant)
		{ return StatEKItem.Delete(this.Adapter, belPosId, mandant); }

    
		/// <summary>
		/// Fetches a set of StatEKItem from the database.
		/// </summary>
		public StatEKSet GetList(short mandant)
		{ return StatEKSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatEKItem from the database.
		/// </summary>
		public StatEKSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatEKSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

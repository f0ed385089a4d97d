using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatVK.
	/// </summary>
	public class StatVKFactory: EntityFactory<StatVKItem, StatVKSet>
	{
		/// <summary>
		/// Unlike StatEK, which is keyed by belPosId alone, a sales statistic row is keyed by
		/// belPosId and belPosStId together with mandant. One position can therefore have several
		/// rows that differ by belPosStId. Both int arguments come before mandant, and swapping
		/// them still compiles. GetList returns all rows of one company.
		/// </summary>
		public StatVKFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatVKItem.
		/// </summary>
		public StatVKItem Create(int belPosId, int belPosStId, short mandant)
		{ return StatVKItem.Create(this.Adapter, belPosId, belPosStId, mandant); }

		/// <summary>
		/// Gets a StatVKItem from the database.
		/// </summary>
		public StatVKItem GetItem(int belPosId, int belPosStId, short mandant)
		{ return StatVKItem.Fetch(this.Adapter, belPosId, belPosStId, mandant); }

		/// <summary>
		/// Gets a StatVKItem from the database.
		/// </summary>
		public StatVKItem GetItem(int belPosId, int belPosStId, short mandant, bool uncommittedSnapshot)
		{ return StatVKItem.Fetch(this.Adapter, belPosId, belPosStId, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int belPosId, int belPosStId, short mandant)
		{ return StatVKItem.Delete(this.Adapter, belPosId, belPosStId, mandant); }

    
		/// <summary>
		/// Fetches a set of StatVKItem from the database.
		/// </summary>
		public StatVKSet GetList(short mandant)
		{ return StatVKSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatVKItem from the database.
		/// </summary>
		public StatVKSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatVKSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

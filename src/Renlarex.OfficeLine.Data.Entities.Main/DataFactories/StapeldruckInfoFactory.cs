using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StapeldruckInfo.
	/// </summary>
	public class StapeldruckInfoFactory: EntityFactory<StapeldruckInfoItem, StapeldruckInfoSet>
	{
		/// <summary>
		/// A batch print record is keyed by stapelkennung, mandant, belID and typ, with mandant
		/// second. One stapelkennung can therefore hold several belID and typ pairs. Delete removes
		/// only the single row that matches all four values. GetList takes mandant alone, so it
		/// returns the rows of every batch of that company together.
		/// </summary>
		public StapeldruckInfoFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StapeldruckInfoItem.
		/// </summary>
		public StapeldruckInfoItem Create(string stapelkennung, short mandant, int belID, short typ)
		{ return StapeldruckInfoItem.Create(this.Adapter, stapelkennung, mandant, belID, typ); }

		/// <summary>
		/// Gets a StapeldruckInfoItem from the database.
		/// </summary>
		public StapeldruckInfoItem GetItem(string stapelkennung, short mandant, int belID, short typ)
		{ return StapeldruckInfoItem.Fetch(this.Adapter, stapelkennung, mandant, belID, typ); }

		/// <summary>
		/// Gets a StapeldruckInfoItem from the database.
		/// </summary>
		public StapeldruckInfoItem GetItem(string stapelkennung, short mandant, int belID, short typ, bool uncommittedSnapshot)
		{ return StapeldruckInfoItem.Fetch(this.Adapter, stapelkennung, mandant, belID, typ, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string stapelkennung, short mandant, int belID, short typ)
		{ return StapeldruckInfoItem.Delete(this.Adapter, stapelkennung, mandant, belID, typ); }

    
		/// <summary>
		/// Fetches a set of StapeldruckInfoItem from the database.
		/// </summary>
		public StapeldruckInfoSet GetList(short mandant)
		{ return StapeldruckInfoSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StapeldruckInfoItem from the database.
		/// </summary>
		public StapeldruckInfoSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StapeldruckInfoSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

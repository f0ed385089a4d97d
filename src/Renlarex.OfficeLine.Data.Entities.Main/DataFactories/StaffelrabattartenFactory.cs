using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity Staffelrabattarten.
	/// </summary>
	public class StaffelrabattartenFactory: EntityFactory<StaffelrabattartenItem, StaffelrabattartenSet>
	{
		/// <summary>
		/// A discount type is keyed by rabattID and mandant. Its group rows in
		/// StaffelrabattartenGruppen and its tier rows in StaffelrabattDetails are keyed by the
		/// same rabattID. Delete here passes only these two values to the item, and this factory
		/// issues no call on those sibling entities. GetList lists every discount type of one
		/// company.
		/// </summary>
		public StaffelrabattartenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StaffelrabattartenItem.
		/// </summary>
		public StaffelrabattartenItem Create(int rabattID, short mandant)
		{ return StaffelrabattartenItem.Create(this.Adapter, rabattID, mandant); }

		/// <summary>
		/// Gets a StaffelrabattartenItem from the database.
		/// </summary>
		public StaffelrabattartenItem GetItem(int rabattID, short mandant)
		{ return StaffelrabattartenItem.Fetch(this.Adapter, rabattID, mandant); }

		/// <summary>
		/// Gets a StaffelrabattartenItem from the database.
		/// </summary>
		public StaffelrabattartenItem GetItem(int rabattID, short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattartenItem.Fetch(this.Adapter, rabattID, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int rabattID, short mandant)
		{ return StaffelrabattartenItem.Delete(this.Adapter, rabattID, mandant); }

    
		/// <summary>
		/// Fetches a set of StaffelrabattartenItem from the database.
		/// </summary>
		public StaffelrabattartenSet GetList(short mandant)
		{ return StaffelrabattartenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StaffelrabattartenItem from the database.
		/// </summary>
		public StaffelrabattartenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattartenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StaffelrabattDetails.
	/// </summary>
	public class StaffelrabattDetailsFactory: EntityFactory<StaffelrabattDetailsItem, StaffelrabattDetailsSet>
	{
		/// <summary>
		/// A tier row is keyed by rabattID, abWert and mandant. abWert is a decimal and is part of
		/// the key, so GetItem and Delete find a row only when the value matches the stored
		/// threshold exactly. The rabattID overload of GetList returns all tiers of one discount,
		/// and it exists only with the uncommittedSnapshot flag.
		/// </summary>
		public StaffelrabattDetailsFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StaffelrabattDetailsItem.
		/// </summary>
		public StaffelrabattDetailsItem Create(int rabattID, decimal abWert, short mandant)
		{ return StaffelrabattDetailsItem.Create(this.Adapter, rabattID, abWert, mandant); }

		/// <summary>
		/// Gets a StaffelrabattDetailsItem from the database.
		/// </summary>
		public StaffelrabattDetailsItem GetItem(int rabattID, decimal abWert, short mandant)
		{ return StaffelrabattDetailsItem.Fetch(this.Adapter, rabattID, abWert, mandant); }

		/// <summary>
		/// Gets a StaffelrabattDetailsItem from the database.
		/// </summary>
		public StaffelrabattDetailsItem GetItem(int rabattID, decimal abWert, short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattDetailsItem.Fetch(this.Adapter, rabattID, abWert, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int rabattID, decimal abWert, short mandant)
		{ return StaffelrabattDetailsItem.Delete(this.Adapter, rabattID, abWert, mandant); }

    
		/// <summary>
		/// Fetches a set of StaffelrabattDetailsItem from the database.
		/// </summary>
		public StaffelrabattDetailsSet GetList(short mandant)
		{ return StaffelrabattDetailsSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StaffelrabattDetailsItem from the database.
		/// </summary>
		public StaffelrabattDetailsSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattDetailsSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


    
		/// <summary>
		/// Fetches a set of StaffelrabattDetailsItem from the database.
		/// </summary>
		public StaffelrabattDetailsSet GetList(int rabattID, short mandant, bool uncommittedSnapshot)
		{ return StaffelrabattDetailsSet.Fetch(this.Adapter, rabattID, mandant, uncommittedSnapshot); }

	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SignaturProtokoll.
	/// </summary>
	public class SignaturProtokollFactory: EntityFactory<SignaturProtokollItem, SignaturProtokollSet>
	{
		/// <summary>
		/// Create takes only mandant, while GetItem and Delete also need iD. So the iD of a new
		/// signature log entry does not come from the caller of Create. GetItem and Delete pass iD
		/// before mandant, and the pair addresses exactly one record. GetList filters by mandant
		/// alone, so it returns every signature log entry of that company.
		/// </summary>
		public SignaturProtokollFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SignaturProtokollItem.
		/// </summary>
		public SignaturProtokollItem Create(short mandant)
		{ return SignaturProtokollItem.Create(this.Adapter, mandant); }

		/// <summary>
		/// Gets a SignaturProtokollItem from the database.
		/// </summary>
		public SignaturProtokollItem GetItem(int iD, short mandant)
		{ return SignaturProtokollItem.Fetch(this.Adapter, iD, mandant); }

		/// <summary>
		/// Gets a SignaturProtokollItem from the database.
		/// </summary>
		public SignaturProtokollItem GetItem(int iD, short mandant, bool uncommittedSnapshot)
		{ return SignaturProtokollItem.Fetch(this.Adapter, iD, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int iD, short mandant)
		{ return SignaturProtokollItem.Delete(this.Adapter, iD, mandant); }

    
		/// <summary>
		/// Fetches a set of SignaturProtokollItem from the database.
		/// </summary>
		public SignaturProtokollSet GetList(short mandant)
		{ return SignaturProtokollSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SignaturProtokollItem from the database.
		/// </summary>
		public SignaturProtokollSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SignaturProtokollSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SMLMerkmale.
	/// </summary>
	public class SMLMerkmaleFactory: EntityFactory<SMLMerkmaleItem, SMLMerkmaleSet>
	{
		/// <summary>
		/// In this factory mandant sits between merkmal and merkmalID, which differs from
		/// SMLKlassenMerkmale, where mandant comes last. Create, GetItem and Delete all use
		/// merkmal, mandant, merkmalID. GetList returns every feature of one company.
		/// </summary>
		public SMLMerkmaleFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SMLMerkmaleItem.
		/// </summary>
		public SMLMerkmaleItem Create(string merkmal, short mandant, int merkmalID)
		{ return SMLMerkmaleItem.Create(this.Adapter, merkmal, mandant, merkmalID); }

		/// <summary>
		/// Gets a SMLMerkmaleItem from the database.
		/// </summary>
		public SMLMerkmaleItem GetItem(string merkmal, short mandant, int merkmalID)
		{ return SMLMerkmaleItem.Fetch(this.Adapter, merkmal, mandant, merkmalID); }

		/// <summary>
		/// Gets a SMLMerkmaleItem from the database.
		/// </summary>
		public SMLMerkmaleItem GetItem(string merkmal, short mandant, int merkmalID, bool uncommittedSnapshot)
		{ return SMLMerkmaleItem.Fetch(this.Adapter, merkmal, mandant, merkmalID, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string merkmal, short mandant, int merkmalID)
		{ return SMLMerkmaleItem.Delete(this.Adapter, merkmal, mandant, merkmalID); }

    
		/// <summary>
		/// Fetches a set of SMLMerkmaleItem from the database.
		/// </summary>
		public SMLMerkmaleSet GetList(short mandant)
		{ return SMLMerkmaleSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SMLMerkmaleItem from the database.
		/// </summary>
		public SMLMerkmaleSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SMLMerkmaleSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

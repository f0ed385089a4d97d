using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SMLMerkmaleAuspraegungen.
	/// </summary>
	public class SMLMerkmaleAuspraegungenFactory: EntityFactory<SMLMerkmaleAuspraegungenItem, SMLMerkmaleAuspraegungenSet>
	{
		/// <summary>
		/// The key is merkmal, merkmalID, auspraegung, typ, klasse and mandant. Here typ is a
		/// string, whereas in the Sepatexte and Stapeldruck factories typ is a short. Five of the
		/// six values are strings, so the order of the arguments is the only thing that tells them
		/// apart. Create, GetItem and Delete keep the same order, and GetList filters only by
		/// mandant.
		/// </summary>
		public SMLMerkmaleAuspraegungenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SMLMerkmaleAuspraegungenItem.
		/// </summary>
		public SMLMerkmaleAuspraegungenItem Create(string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{ return SMLMerkmaleAuspraegungenItem.Create(this.Adapter, merkmal, merkmalID, auspraegung, typ, klasse, mandant); }

		/// <summary>
		/// Gets a SMLMerkmaleAuspraegungenItem from the database.
		/// </summary>
		public SMLMerkmaleAuspraegungenItem GetItem(string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{ return SMLMerkmaleAuspraegungenItem.Fetch(this.Adapter, merkmal, merkmalID, auspraegung, typ, klasse, mandant); }

		/// <summary>
		/// Gets a SMLMerkmaleAuspraegungenItem from the database.
		/// </summary>
		public SMLMerkmaleAuspraegungenItem GetItem(string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant, bool uncommittedSnapshot)
		{ return SMLMerkmaleAuspraegungenItem.Fetch(this.Adapter, merkmal, merkmalID, auspraegung, typ, klasse, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string merkmal, int merkmalID, string auspraegung, string typ, string klasse, short mandant)
		{ return SMLMerkmaleAuspraegungenItem.Delete(this.Adapter, merkmal, merkmalID, auspraegung, typ, klasse, mandant); }

    
		/// <summary>
		/// Fetches a set of SMLMerkmaleAuspraegungenItem from the database.
		/// </summary>
		public SMLMerkmaleAuspraegungenSet GetList(short mandant)
		{ return SMLMerkmaleAuspraegungenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SMLMerkmaleAuspraegungenItem from the database.
		/// </summary>
		public SMLMerkmaleAuspraegungenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SMLMerkmaleAuspraegungenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SMLKlassenMerkmale.
	/// </summary>
	public class SMLKlassenMerkmaleFactory: EntityFactory<SMLKlassenMerkmaleItem, SMLKlassenMerkmaleSet>
	{
		/// <summary>
		/// The key is classValue, klasse, merkmal, merkmalID and mandant, and mandant comes last
		/// here. Both merkmal and merkmalID are part of the key. Two records may therefore share
		/// one merkmal text with different merkmalID values, or the reverse, and still be distinct.
		/// GetList filters only by mandant, so it does not narrow to a single klasse.
		/// </summary>
		public SMLKlassenMerkmaleFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SMLKlassenMerkmaleItem.
		/// </summary>
		public SMLKlassenMerkmaleItem Create(string classValue, string klasse, string merkmal, int merkmalID, short mandant)
		{ return SMLKlassenMerkmaleItem.Create(this.Adapter, classValue, klasse, merkmal, merkmalID, mandant); }

		/// <summary>
		/// Gets a SMLKlassenMerkmaleItem from the database.
		/// </summary>
		public SMLKlassenMerkmaleItem GetItem(string classValue, string klasse, string merkmal, int merkmalID, short mandant)
		{ return SMLKlassenMerkmaleItem.Fetch(this.Adapter, classValue, klasse, merkmal, merkmalID, mandant); }

		/// <summary>
		/// Gets a SMLKlassenMerkmaleItem from the database.
		/// </summary>
		public SMLKlassenMerkmaleItem GetItem(string classValue, string klasse, string merkmal, int merkmalID, short mandant, bool uncommittedSnapshot)
		{ return SMLKlassenMerkmaleItem.Fetch(this.Adapter, classValue, klasse, merkmal, merkmalID, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string classValue, string klasse, string merkmal, int merkmalID, short mandant)
		{ return SMLKlassenMerkmaleItem.Delete(this.Adapter, classValue, klasse, merkmal, merkmalID, mandant); }

    
		/// <summary>
		/// Fetches a set of SMLKlassenMerkmaleItem from the database.
		/// </summary>
		public SMLKlassenMerkmaleSet GetList(short mandant)
		{ return SMLKlassenMerkmaleSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SMLKlassenMerkmaleItem from the database.
		/// </summary>
		public SMLKlassenMerkmaleSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SMLKlassenMerkmaleSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

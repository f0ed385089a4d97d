using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity SMLKlassenZuordnung.
	/// </summary>
	public class SMLKlassenZuordnungFactory: EntityFactory<SMLKlassenZuordnungItem, SMLKlassenZuordnungSet>
	{
		/// <summary>
		/// The key is classValue, klasse, zuordnung and mandant, with mandant last. The three
		/// leading strings sit next to each other in the signature. Swapping two of them still
		/// compiles, but then it addresses a different record, or none at all. GetList returns all
		/// assignments of one company, across every class.
		/// </summary>
		public SMLKlassenZuordnungFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty SMLKlassenZuordnungItem.
		/// </summary>
		public SMLKlassenZuordnungItem Create(string classValue, string klasse, string zuordnung, short mandant)
		{ return SMLKlassenZuordnungItem.Create(this.Adapter, classValue, klasse, zuordnung, mandant); }

		/// <summary>
		/// Gets a SMLKlassenZuordnungItem from the database.
		/// </summary>
		public SMLKlassenZuordnungItem GetItem(string classValue, string klasse, string zuordnung, short mandant)
		{ return SMLKlassenZuordnungItem.Fetch(this.Adapter, classValue, klasse, zuordnung, mandant); }

		/// <summary>
		/// Gets a SMLKlassenZuordnungItem from the database.
		/// </summary>
		public SMLKlassenZuordnungItem GetItem(string classValue, string klasse, string zuordnung, short mandant, bool uncommittedSnapshot)
		{ return SMLKlassenZuordnungItem.Fetch(this.Adapter, classValue, klasse, zuordnung, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string classValue, string klasse, string zuordnung, short mandant)
		{ return SMLKlassenZuordnungItem.Delete(this.Adapter, classValue, klasse, zuordnung, mandant); }

    
		/// <summary>
		/// Fetches a set of SMLKlassenZuordnungItem from the database.
		/// </summary>
		public SMLKlassenZuordnungSet GetList(short mandant)
		{ return SMLKlassenZuordnungSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of SMLKlassenZuordnungItem from the database.
		/// </summary>
		public SMLKlassenZuordnungSet GetList(short mandant, bool uncommittedSnapshot)
		{ return SMLKlassenZuordnungSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

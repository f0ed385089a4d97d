using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatEKArtikelgruppen.
	/// </summary>
	public class StatEKArtikelgruppenFactory: EntityFactory<StatEKArtikelgruppenItem, StatEKArtikelgruppenSet>
	{
		/// <summary>
		/// The key holds artikelgruppe, periode and mandant, and also hauptartikelgruppe and
		/// vaterartikelgruppe. All five must match for GetItem or Delete to find the row. The four
		/// strings sit around periode and mandant in the argument list, and mixing up the group
		/// arguments still compiles. GetList returns every group row for all periods of one
		/// company.
		/// </summary>
		public StatEKArtikelgruppenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatEKArtikelgruppenItem.
		/// </summary>
		public StatEKArtikelgruppenItem Create(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{ return StatEKArtikelgruppenItem.Create(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe); }

		/// <summary>
		/// Gets a StatEKArtikelgruppenItem from the database.
		/// </summary>
		public StatEKArtikelgruppenItem GetItem(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{ return StatEKArtikelgruppenItem.Fetch(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe); }

		/// <summary>
		/// Gets a StatEKArtikelgruppenItem from the database.
		/// </summary>
		public StatEKArtikelgruppenItem GetItem(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe, bool uncommittedSnapshot)
		{ return StatEKArtikelgruppenItem.Fetch(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{ return StatEKArtikelgruppenItem.Delete(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe); }

    
		/// <summary>
		/// Fetches a set of StatEKArtikelgruppenItem from the database.
		/// </summary>
		public StatEKArtikelgruppenSet GetList(short mandant)
		{ return StatEKArtikelgruppenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatEKArtikelgruppenItem from the database.
		/// </summary>
		public StatEKArtikelgruppenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatEKArtikelgruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatVKArtikelGruppen.
	/// </summary>
	public class StatVKArtikelGruppenFactory: EntityFactory<StatVKArtikelGruppenItem, StatVKArtikelGruppenSet>
	{
		/// <summary>
		/// The key matches StatEKArtikelgruppen: artikelgruppe, periode, mandant,
		/// hauptartikelgruppe and vaterartikelgruppe. All five values must match for GetItem or
		/// Delete to find the row. Mixing up the string group arguments still compiles but
		/// addresses a different row. GetList returns all group rows across every period of one
		/// company.
		/// </summary>
		public StatVKArtikelGruppenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatVKArtikelGruppenItem.
		/// </summary>
		public StatVKArtikelGruppenItem Create(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{ return StatVKArtikelGruppenItem.Create(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe); }

		/// <summary>
		/// Gets a StatVKArtikelGruppenItem from the database.
		/// </summary>
		public StatVKArtikelGruppenItem GetItem(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{ return StatVKArtikelGruppenItem.Fetch(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe); }

		/// <summary>
		/// Gets a StatVKArtikelGruppenItem from the database.
		/// </summary>
		public StatVKArtikelGruppenItem GetItem(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe, bool uncommittedSnapshot)
		{ return StatVKArtikelGruppenItem.Fetch(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe)
		{ return StatVKArtikelGruppenItem.Delete(this.Adapter, artikelgruppe, periode, mandant, hauptartikelgruppe, vaterartikelgruppe); }

    
		/// <summary>
		/// Fetches a set of StatVKArtikelGruppenItem from the database.
		/// </summary>
		public StatVKArtikelGruppenSet GetList(short mandant)
		{ return StatVKArtikelGruppenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatVKArtikelGruppenItem from the database.
		/// </summary>
		public StatVKArtikelGruppenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatVKArtikelGruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatEKArtikel.
	/// </summary>
	public class StatEKArtikelFactory: EntityFactory<StatEKArtikelItem, StatEKArtikelSet>
	{
		/// <summary>
		/// A purchase statistic row per article is keyed by artikel, periode, mandant and
		/// auspraegungID. So one article has a separate row for each periode and auspraegungID.
		/// GetItem and Delete need all four values. GetList filters by mandant only and returns all
		/// periods of that company.
		/// </summary>
		public StatEKArtikelFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatEKArtikelItem.
		/// </summary>
		public StatEKArtikelItem Create(string artikel, int periode, short mandant, int auspraegungID)
		{ return StatEKArtikelItem.Create(this.Adapter, artikel, periode, mandant, auspraegungID); }

		/// <summary>
		/// Gets a StatEKArtikelItem from the database.
		/// </summary>
		public StatEKArtikelItem GetItem(string artikel, int periode, short mandant, int auspraegungID)
		{ return StatEKArtikelItem.Fetch(this.Adapter, artikel, periode, mandant, auspraegungID); }

		/// <summary>
		/// Gets a StatEKArtikelItem from the database.
		/// </summary>
		public StatEKArtikelItem GetItem(string artikel, int periode, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{ return StatEKArtikelItem.Fetch(this.Adapter, artikel, periode, mandant, auspraegungID, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string artikel, int periode, short mandant, int auspraegungID)
		{ return StatEKArtikelItem.Delete(this.Adapter, artikel, periode, mandant, auspraegungID); }

    
		/// <summary>
		/// Fetches a set of StatEKArtikelItem from the database.
		/// </summary>
		public StatEKArtikelSet GetList(short mandant)
		{ return StatEKArtikelSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatEKArtikelItem from the database.
		/// </summary>
		public StatEKArtikelSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatEKArtikelSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatVKArtikel.
	/// </summary>
	public class StatVKArtikelFactory: EntityFactory<StatVKArtikelItem, StatVKArtikelSet>
	{
		/// <summary>
		/// A sales statistic row per article has the same key shape as StatEKArtikel: artikel,
		/// periode, mandant and auspraegungID. Sales and purchase rows are separate entities, even
		/// though they share this key. GetItem and Delete need all four values. GetList filters
		/// only by mandant and returns every period of that company.
		/// </summary>
		public StatVKArtikelFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatVKArtikelItem.
		/// </summary>
		public StatVKArtikelItem Create(string artikel, int periode, short mandant, int auspraegungID)
		{ return StatVKArtikelItem.Create(this.Adapter, artikel, periode, mandant, auspraegungID); }

		/// <summary>
		/// Gets a StatVKArtikelItem from the database.
		/// </summary>
		public StatVKArtikelItem GetItem(string artikel, int periode, short mandant, int auspraegungID)
		{ return StatVKArtikelItem.Fetch(this.Adapter, artikel, periode, mandant, auspraegungID); }

		/// <summary>
		/// Gets a StatVKArtikelItem from the database.
		/// </summary>
		public StatVKArtikelItem GetItem(string artikel, int periode, short mandant, int auspraegungID, bool uncommittedSnapshot)
		{ return StatVKArtikelItem.Fetch(this.Adapter, artikel, periode, mandant, auspraegungID, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string artikel, int periode, short mandant, int auspraegungID)
		{ return StatVKArtikelItem.Delete(this.Adapter, artikel, periode, mandant, auspraegungID); }

    
		/// <summary>
		/// Fetches a set of StatVKArtikelItem from the database.
		/// </summary>
		public StatVKArtikelSet GetList(short mandant)
		{ return StatVKArtikelSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatVKArtikelItem from the database.
		/// </summary>
		public StatVKArtikelSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatVKArtikelSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatEKLieferantenGruppen.
	/// </summary>
	public class StatEKLieferantenGruppenFactory: EntityFactory<StatEKLieferantenGruppenItem, StatEKLieferantenGruppenSet>
	{
		/// <summary>
		/// A supplier group statistic row is keyed by lieferantengruppe, periode and mandant, in
		/// the same order as StatEKLieferanten. Create, GetItem and Delete use that same order.
		/// GetList takes only mandant, so it returns all supplier groups for every period of that
		/// company at once.
		/// </summary>
		public StatEKLieferantenGruppenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatEKLieferantenGruppenItem.
		/// </summary>
		public StatEKLieferantenGruppenItem Create(string lieferantengruppe, int periode, short mandant)
		{ return StatEKLieferantenGruppenItem.Create(this.Adapter, lieferantengruppe, periode, mandant); }

		/// <summary>
		/// Gets a StatEKLieferantenGruppenItem from the database.
		/// </summary>
		public StatEKLieferantenGruppenItem GetItem(string lieferantengruppe, int periode, short mandant)
		{ return StatEKLieferantenGruppenItem.Fetch(this.Adapter, lieferantengruppe, periode, mandant); }

		/// <summary>
		/// Gets a StatEKLieferantenGruppenItem from the database.
		/// </summary>
		public StatEKLieferantenGruppenItem GetItem(string lieferantengruppe, int periode, short mandant, bool uncommittedSnapshot)
		{ return StatEKLieferantenGruppenItem.Fetch(this.Adapter, lieferantengruppe, periode, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string lieferantengruppe, int periode, short mandant)
		{ return StatEKLieferantenGruppenItem.Delete(this.Adapter, lieferantengruppe, periode, mandant); }

    
		/// <summary>
		/// Fetches a set of StatEKLieferantenGruppenItem from the database.
		/// </summary>
		public StatEKLieferantenGruppenSet GetList(short mandant)
		{ return StatEKLieferantenGruppenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatEKLieferantenGruppenItem from the database.
		/// </summary>
		public StatEKLieferantenGruppenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatEKLieferantenGruppenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

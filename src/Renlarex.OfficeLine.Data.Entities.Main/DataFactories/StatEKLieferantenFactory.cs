using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatEKLieferanten.
	/// </summary>
	public class StatEKLieferantenFactory: EntityFactory<StatEKLieferantenItem, StatEKLieferantenSet>
	{
		/// <summary>
		/// A supplier statistic row is keyed by lieferant, periode and mandant, so each supplier
		/// has one row per periode. GetItem and Delete need the exact periode value. GetList
		/// filters only by mandant and returns the rows of all suppliers and all periods together.
		/// The snapshot overloads pass uncommittedSnapshot through unchanged.
		/// </summary>
		public StatEKLieferantenFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatEKLieferantenItem.
		/// </summary>
		public StatEKLieferantenItem Create(string lieferant, int periode, short mandant)
		{ return StatEKLieferantenItem.Create(this.Adapter, lieferant, periode, mandant); }

		/// <summary>
		/// Gets a StatEKLieferantenItem from the database.
		/// </summary>
		public StatEKLieferantenItem GetItem(string lieferant, int periode, short mandant)
		{ return StatEKLieferantenItem.Fetch(this.Adapter, lieferant, periode, mandant); }

		/// <summary>
		/// Gets a StatEKLieferantenItem from the database.
		/// </summary>
		public StatEKLieferantenItem GetItem(string lieferant, int periode, short mandant, bool uncommittedSnapshot)
		{ return StatEKLieferantenItem.Fetch(this.Adapter, lieferant, periode, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(string lieferant, int periode, short mandant)
		{ return StatEKLieferantenItem.Delete(this.Adapter, lieferant, periode, mandant); }

    
		/// <summary>
		/// Fetches a set of StatEKLieferantenItem from the database.
		/// </summary>
		public StatEKLieferantenSet GetList(short mandant)
		{ return StatEKLieferantenSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatEKLieferantenItem from the database.
		/// </summary>
		public StatEKLieferantenSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatEKLieferantenSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

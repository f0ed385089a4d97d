using System.Data.Common;

using Renlarex.OfficeLine.Data;
namespace Renlarex.OfficeLine.Data.Entities.Main.DataFactories
{
  /// <summary>
	/// Factory for work with Entity StatLagerwert.
	/// </summary>
	public class StatLagerwertFactory: EntityFactory<StatLagerwertItem, StatLagerwertSet>
	{
		/// <summary>
		/// A stock value statistic row is keyed by periode and mandant alone, so there is one row
		/// per period for each company. periode is an int and comes first, ahead of the short
		/// mandant. GetList returns all periods of one company.
		/// </summary>
		public StatLagerwertFactory(IEntityAdapter adapter) : base(adapter) {}

		/// <summary>
		/// Creates a new empty StatLagerwertItem.
		/// </summary>
		public StatLagerwertItem Create(int periode, short mandant)
		{ return StatLagerwertItem.Create(this.Adapter, periode, mandant); }

		/// <summary>
		/// Gets a StatLagerwertItem from the database.
		/// </summary>
		public StatLagerwertItem GetItem(int periode, short mandant)
		{ return StatLagerwertItem.Fetch(this.Adapter, periode, mandant); }

		/// <summary>
		/// Gets a StatLagerwertItem from the database.
		/// </summary>
		public StatLagerwertItem GetItem(int periode, short mandant, bool uncommittedSnapshot)
		{ return StatLagerwertItem.Fetch(this.Adapter, periode, mandant, uncommittedSnapshot); }

		/// <summary>
		/// Delete a record from the database.
		/// </summary>
		public bool Delete(int periode, short mandant)
		{ return StatLagerwertItem.Delete(this.Adapter, periode, mandant); }

    
		/// <summary>
		/// Fetches a set of StatLagerwertItem from the database.
		/// </summary>
		public StatLagerwertSet GetList(short mandant)
		{ return StatLagerwertSet.Fetch(this.Adapter, mandant); }
    
		/// <summary>
		/// Fetches a set of StatLagerwertItem from the database.
		/// </summary>
		public StatLagerwertSet GetList(short mandant, bool uncommittedSnapshot)
		{ return StatLagerwertSet.Fetch(this.Adapter, mandant, uncommittedSnapshot); }


	}
}

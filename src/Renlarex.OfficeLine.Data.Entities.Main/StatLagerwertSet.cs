using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a collection of StatLagerwertItem items.
	/// </summary>
	[Serializable]
	public class StatLagerwertSet : EntitySet<StatLagerwertItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="StatLagerwertSet"/> class.
		/// </summary>
		public StatLagerwertSet() : base()
		{
		}
		
		/// <summary>
		/// Die Type-Information der Items des Sets.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatLagerwertItem ); }
		}
		
		/// <summary>
		/// Liest StatLagerwertSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatLagerwertSet Fetch( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}
				/// <summary>
		/// Liest StatLagerwertSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatLagerwertSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only Mandant is filtered, so all periods of the company are returned.
				fetchParameters.AddClauseParameter( StatLagerwertItem.MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		/// <summary>
		/// Liest StatLagerwertSet-Objekt.
		/// </summary>
		public static StatLagerwertSet Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatLagerwertSet>( parameters );
		}
		
		/// <summary>
		/// Liefert ein StatLagerwertItem-Objekt anhand eines oder mehrerer Filterkriterien.
		/// </summary>
		public StatLagerwertItem FindItem( int periode, short mandant )
		{   
			// FindItem matches the loaded items in memory on Periode and Mandant.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals( StatLagerwertItem.PeriodeFieldID, periode );
			predicateProperties.AddEquals( StatLagerwertItem.MandantFieldID, mandant );
				
			// FindFirst returns the first loaded item matching both fields.
			return FindFirst( predicateProperties );
		}
	}
}

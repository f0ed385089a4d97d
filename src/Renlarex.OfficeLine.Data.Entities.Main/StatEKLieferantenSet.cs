using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a collection of StatEKLieferantenItem items.
	/// </summary>
	[Serializable]
	public class StatEKLieferantenSet : EntitySet<StatEKLieferantenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKLieferantenSet"/> class.
		/// </summary>
		public StatEKLieferantenSet() : base()
		{
		}
		
		/// <summary>
		/// Die Type-Information der Items des Sets.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatEKLieferantenItem ); }
		}
		
		/// <summary>
		/// Liest StatEKLieferantenSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatEKLieferantenSet Fetch( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}
				/// <summary>
		/// Liest StatEKLieferantenSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatEKLieferantenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only Mandant is filtered, so every supplier and period of the company is loaded.
				fetchParameters.AddClauseParameter( StatEKLieferantenItem.MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		/// <summary>
		/// Liest StatEKLieferantenSet-Objekt.
		/// </summary>
		public static StatEKLieferantenSet Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatEKLieferantenSet>( parameters );
		}
		
		/// <summary>
		/// Liefert ein StatEKLieferantenItem-Objekt anhand eines oder mehrerer Filterkriterien.
		/// </summary>
		public StatEKLieferantenItem FindItem( string lieferant, int periode, short mandant )
		{   
			// FindItem matches in memory on all three key fields of the records already loaded.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals( StatEKLieferantenItem.LieferantFieldID, lieferant );
			predicateProperties.AddEquals( StatEKLieferantenItem.PeriodeFieldID, periode );
			predicateProperties.AddEquals( StatEKLieferantenItem.MandantFieldID, mandant );
				
			// FindFirst returns the first match; the three key fields should single out one
			// record.
			return FindFirst( predicateProperties );
		}
	}
}

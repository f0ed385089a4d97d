using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a collection of StatEKLieferantenGruppenItem items.
	/// </summary>
	[Serializable]
	public class StatEKLieferantenGruppenSet : EntitySet<StatEKLieferantenGruppenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="StatEKLieferantenGruppenSet"/> class.
		/// </summary>
		public StatEKLieferantenGruppenSet() : base()
		{
		}
		
		/// <summary>
		/// Die Type-Information der Items des Sets.
		/// </summary>
		public override System.Type EntityType
		{
			// EntityType names the item type, not the set type.
			get { return typeof( StatEKLieferantenGruppenItem ); }
		}
		
		/// <summary>
		/// Liest StatEKLieferantenGruppenSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatEKLieferantenGruppenSet Fetch( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}
				/// <summary>
		/// Liest StatEKLieferantenGruppenSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatEKLieferantenGruppenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only Mandant is filtered, so the set holds every supplier group and period of
				// that company.
				fetchParameters.AddClauseParameter( StatEKLieferantenGruppenItem.MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		/// <summary>
		/// Liest StatEKLieferantenGruppenSet-Objekt.
		/// </summary>
		public static StatEKLieferantenGruppenSet Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatEKLieferantenGruppenSet>( parameters );
		}
		
		/// <summary>
		/// Liefert ein StatEKLieferantenGruppenItem-Objekt anhand eines oder mehrerer Filterkriterien.
		/// </summary>
		public StatEKLieferantenGruppenItem FindItem( string lieferantengruppe, int periode, short mandant )
		{   
			// FindItem searches the records already loaded in this set and does not query the
			// adapter.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals( StatEKLieferantenGruppenItem.LieferantengruppeFieldID, lieferantengruppe );
			predicateProperties.AddEquals( StatEKLieferantenGruppenItem.PeriodeFieldID, periode );
			predicateProperties.AddEquals( StatEKLieferantenGruppenItem.MandantFieldID, mandant );
				
			// FindFirst returns the first match; the three key fields should single out one
			// record.
			return FindFirst( predicateProperties );
		}
	}
}

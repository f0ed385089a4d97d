using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// This class represents a collection of StatVKArtikelGruppenItem items.
	/// </summary>
	[Serializable]
	public class StatVKArtikelGruppenSet : EntitySet<StatVKArtikelGruppenItem>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="StatVKArtikelGruppenSet"/> class.
		/// </summary>
		public StatVKArtikelGruppenSet() : base()
		{
		}
		
		/// <summary>
		/// Die Type-Information der Items des Sets.
		/// </summary>
		public override System.Type EntityType
		{
			get { return typeof( StatVKArtikelGruppenItem ); }
		}
		
		/// <summary>
		/// Liest StatVKArtikelGruppenSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatVKArtikelGruppenSet Fetch( IEntityAdapter adapter, short mandant )
		{
			return Fetch( adapter, mandant, false );
		}
				/// <summary>
		/// Liest StatVKArtikelGruppenSet-Objekt anhand flachem Filter.
		/// </summary>
		public static StatVKArtikelGruppenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot )
		{
		QueryParameterList fetchParameters = new QueryParameterList();
		fetchParameters.UncommittedSnapshot = uncommittedSnapshot;
				// Only Mandant is filtered, so every article group and period of the company is
				// loaded.
				fetchParameters.AddClauseParameter( StatVKArtikelGruppenItem.MandantFieldID, mandant );
		return Fetch( adapter, fetchParameters );
		}
		/// <summary>
		/// Liest StatVKArtikelGruppenSet-Objekt.
		/// </summary>
		public static StatVKArtikelGruppenSet Fetch( IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters )
		{
			return adapter.Fetch<StatVKArtikelGruppenSet>( parameters );
		}
		
		/// <summary>
		/// Liefert ein StatVKArtikelGruppenItem-Objekt anhand eines oder mehrerer Filterkriterien.
		/// </summary>
		public StatVKArtikelGruppenItem FindItem( string artikelgruppe, int periode, short mandant, string hauptartikelgruppe, string vaterartikelgruppe )
		{   
			// FindItem matches the loaded items in memory on all five key fields, including both
			// group fields.
			PredicatePropertyCollection predicateProperties = new PredicatePropertyCollection();
			predicateProperties.AddEquals( StatVKArtikelGruppenItem.ArtikelgruppeFieldID, artikelgruppe );
			predicateProperties.AddEquals( StatVKArtikelGruppenItem.PeriodeFieldID, periode );
			predicateProperties.AddEquals( StatVKArtikelGruppenItem.MandantFieldID, mandant );
			predicateProperties.AddEquals( StatVKArtikelGruppenItem.HauptartikelgruppeFieldID, hauptartikelgruppe );
			predicateProperties.AddEquals( StatVKArtikelGruppenItem.VaterartikelgruppeFieldID, vaterartikelgruppe );
				
			// FindFirst returns the first loaded item that matches all five fields.
			return FindFirst( predicateProperties );
		}
	}
}

/*
 * Loads ArtikelbewertungMEKHistorie rows for a Mandant into a typed set and finds one row in such
 * a set by its four-field key. The static Fetch overloads build a QueryParameterList and pass it
 * through the parameter-list overload to the adapter. FindItem instead searches an existing set
 * using the key fields that ArtikelbewertungMEKHistorieItem takes in its constructor and in
 * Delete.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the data access to the <i>ArtikelbewertungMEKHistory</i> database table.
	/// </summary>
	[Serializable]
    public class ArtikelbewertungMEKHistorieSet : EntitySet<ArtikelbewertungMEKHistorieItem>
	{
        #region Construction

        /// <summary>
        /// Create a new instance.
        /// </summary>
        public ArtikelbewertungMEKHistorieSet () : base ()
        {}
   		#endregion
		
		#region EntityItem implementation
		
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(ArtikelbewertungMEKHistorieItem);
			}
		} 
		#endregion EntityItem implementation
		
        #region Static members
		
		public static ArtikelbewertungMEKHistorieSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Defaults uncommittedSnapshot to false.
			return Fetch(adapter, mandant, false);
		}

		public static ArtikelbewertungMEKHistorieSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Mandant is the only clause, so the set holds every Artikelnummer, AuspraegungID and
			// Datum of that Mandant.
			parameters.AddClauseParameter(ArtikelbewertungMEKHistorieItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static ArtikelbewertungMEKHistorieSet Fetch(IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<ArtikelbewertungMEKHistorieSet>(parameters); 
		}

        #endregion // Public
		/// <summary>
		/// Datum is matched with AddEquals like the other three fields, so the search needs the
		/// row's full DateTime, not just its day.
		/// </summary>
		public ArtikelbewertungMEKHistorieItem FindItem( string artikelnummer, int auspraegungID, System.DateTime datum, short mandant )
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection ppc = new  Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			ppc.AddEquals(ArtikelbewertungMEKHistorieItem.ArtikelnummerFieldID, artikelnummer);
			ppc.AddEquals(ArtikelbewertungMEKHistorieItem.AuspraegungIDFieldID, auspraegungID);
			ppc.AddEquals(ArtikelbewertungMEKHistorieItem.DatumFieldID, datum);
			ppc.AddEquals(ArtikelbewertungMEKHistorieItem.MandantFieldID, mandant);

			return FindFirst(ppc);
		} // method FindItem
    } // class ArtikelbewertungMEKHistorieSet
} // namespace Renlarex.OfficeLine.Data.Entities.Main

/*
 * Loads ArtikelBezeichnung rows into a typed set and finds one row in such a set by its full key.
 * Each static Fetch overload builds a QueryParameterList and ends in the parameter-list overload,
 * which hands it to the adapter. FindItem does not build query parameters; it matches the items of
 * an existing set on the same three key fields that ArtikelBezeichnungItem takes in its
 * constructor and in Delete.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the data access to the <i>ArtikelBezeichnung</i> database table.
	/// </summary>
	[Serializable]
    public class ArtikelBezeichnungSet : EntitySet<ArtikelBezeichnungItem>
	{
        #region Construction

        /// <summary>
        /// Create a new instance.
        /// </summary>
        public ArtikelBezeichnungSet () : base ()
        {}
   		#endregion
		
		#region EntityItem implementation
		
		/// <summary>
		/// Returns the item type rather than ArtikelBezeichnungSet itself, the same value that
		/// ArtikelBezeichnungItem.EntityType returns.
		/// </summary>
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(ArtikelBezeichnungItem);
			}
		} 
		#endregion EntityItem implementation
		
        #region Static members
		
		public static ArtikelBezeichnungSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Passes false, so this shortcut always leaves uncommittedSnapshot off.
			return Fetch(adapter, mandant, false);
		}

		public static ArtikelBezeichnungSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Mandant is the only clause, so the set holds every Artikelnummer and Sprache row of
			// that Mandant.
			parameters.AddClauseParameter(ArtikelBezeichnungItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static ArtikelBezeichnungSet Fetch(IEntityAdapter adapter, QueryParameterList parameters )
		{
			// Every other Fetch overload ends here, and the clause names come from the field-ID
			// constants of ArtikelBezeichnungItem.
			return adapter.Fetch<ArtikelBezeichnungSet>(parameters); 
		}

        #endregion // Public
		/// <summary>
		/// Uses the set's FindFirst with equality on all three key fields instead of a new adapter
		/// query.
		/// </summary>
		public ArtikelBezeichnungItem FindItem( string artikelnummer, short mandant, string sprache )
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection ppc = new  Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			ppc.AddEquals(ArtikelBezeichnungItem.ArtikelnummerFieldID, artikelnummer);
			ppc.AddEquals(ArtikelBezeichnungItem.MandantFieldID, mandant);
			ppc.AddEquals(ArtikelBezeichnungItem.SpracheFieldID, sprache);

			return FindFirst(ppc);
		} // method FindItem
		/// <summary>
		/// Leaves Sprache open, so the set holds one row per Sprache value for that Artikelnummer.
		/// Unlike the Mandant-only Fetch, this overload has no shortcut without the snapshot flag.
		/// </summary>
		public static ArtikelBezeichnungSet Fetch(IEntityAdapter adapter, string artikelnummer, short mandant, bool uncommittedSnapshot )
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(ArtikelBezeichnungItem.ArtikelnummerFieldID, artikelnummer);
			parameters.AddClauseParameter(ArtikelBezeichnungItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}
    } // class ArtikelBezeichnungSet
} // namespace Renlarex.OfficeLine.Data.Entities.Main

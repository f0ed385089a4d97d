/*
 * Loads Artikelgruppen rows for a Mandant into a typed set and finds one row in such a set by its
 * four-field key. The two Mandant overloads and the parameter-list overload form one chain that
 * ends in the adapter's Fetch. FindItem works on a set that is already filled.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Implements the data access to the <i>Artikelgruppen</i> database table.
	/// </summary>
	[Serializable]
    public class ArtikelgruppenSet : EntitySet<ArtikelgruppenItem>
	{
        #region Construction

        /// <summary>
        /// Create a new instance.
        /// </summary>
        public ArtikelgruppenSet () : base ()
        {}
   		#endregion
		
		#region EntityItem implementation
		
		public override Type EntityType 
		{ 
			get 
			{
				return typeof(ArtikelgruppenItem);
			}
		} 
		#endregion EntityItem implementation
		
        #region Static members
		
		public static ArtikelgruppenSet Fetch( IEntityAdapter adapter, short mandant )
		{
			// Passes false, so this shortcut always leaves the snapshot flag off.
			return Fetch(adapter, mandant, false);
		}

		public static ArtikelgruppenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// Only Mandant is filtered, so every Hauptartikelgruppe, Artikelgruppe and
			// VaterArtikelgruppe combination of that Mandant comes back.
			parameters.AddClauseParameter(ArtikelgruppenItem.MandantFieldID, mandant);

			return Fetch(adapter, parameters);
		}

		public static ArtikelgruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters )
		{
			return adapter.Fetch<ArtikelgruppenSet>(parameters); 
		}

        #endregion // Public
		/// <summary>
		/// VaterArtikelgruppe is part of the match, so the same Artikelgruppe under a different
		/// VaterArtikelgruppe counts as a different item. All four values must be given.
		/// </summary>
		public ArtikelgruppenItem FindItem( short mandant, string hauptartikelgruppe, string artikelgruppe, string vaterArtikelgruppe )
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection ppc = new  Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			
			ppc.AddEquals(ArtikelgruppenItem.MandantFieldID, mandant);
			ppc.AddEquals(ArtikelgruppenItem.HauptartikelgruppeFieldID, hauptartikelgruppe);
			ppc.AddEquals(ArtikelgruppenItem.ArtikelgruppeFieldID, artikelgruppe);
			ppc.AddEquals(ArtikelgruppenItem.VaterArtikelgruppeFieldID, vaterArtikelgruppe);

			return FindFirst(ppc);
		} // method FindItem
    } // class ArtikelgruppenSet
} // namespace Renlarex.OfficeLine.Data.Entities.Main

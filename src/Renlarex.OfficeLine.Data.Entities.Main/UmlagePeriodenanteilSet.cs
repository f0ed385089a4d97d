/*
 * Loads UmlagePeriodenanteilItem rows for a Mandant or for one SchrittID within it, and looks up
 * one item in a loaded set by its full key. Each static overload funnels into the adapter-based
 * Fetch, with filters supplied as clause parameters.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class UmlagePeriodenanteilSet : EntitySet<UmlagePeriodenanteilItem> {
		public UmlagePeriodenanteilSet() {
		}

		public override Type EntityType {
			get { return typeof(UmlagePeriodenanteilItem);}
		}
		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public static UmlagePeriodenanteilSet Fetch( IEntityAdapter adapter, short mandant) {
			return Fetch( adapter, mandant, false);
		}

		public static UmlagePeriodenanteilSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(UmlagePeriodenanteilItem.MandantFieldID, (object) mandant);
			
			return Fetch(adapter, parameters);
		}
		public static UmlagePeriodenanteilSet Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlagePeriodenanteilSet) adapter.Fetch<UmlagePeriodenanteilSet>(parameters);
		}
		/// <summary>
		/// All three predicates must hold; FindFirst searches this set for an item with that
		/// Periode, SchrittID and Mandant.
		/// </summary>
		public UmlagePeriodenanteilItem FindItem( int periode, short schrittID, short mandant ) {
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			predicates.AddEquals( UmlagePeriodenanteilItem.PeriodeFieldID, (object) periode );
			predicates.AddEquals( UmlagePeriodenanteilItem.SchrittIDFieldID, (object) schrittID );
			predicates.AddEquals( UmlagePeriodenanteilItem.MandantFieldID, (object) mandant );
			
			return FindFirst(predicates);
		}
		
		/// <summary>
		/// Four arguments select SchrittID plus Mandant, while the three-argument overload selects
		/// Mandant alone. The literals equal the values of the item's constants.
		/// </summary>
		public static UmlagePeriodenanteilSet Fetch(IEntityAdapter adapter, short schrittID, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter("SchrittID", (object) schrittID);
			parameters.AddClauseParameter("Mandant", (object) mandant);
			
			return Fetch(adapter, parameters);
		}
	}
}

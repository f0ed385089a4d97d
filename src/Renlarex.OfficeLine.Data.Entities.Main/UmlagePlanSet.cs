/*
 * Loads UmlagePlanItem rows for one client through the adapter and searches the loaded rows by
 * PlanID and Mandant. The client-only Fetch passes false for uncommittedSnapshot, builds a Mandant
 * filter and hands it to the adapter.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class UmlagePlanSet : EntitySet<UmlagePlanItem> {
		public UmlagePlanSet() {
		}

		public override Type EntityType {
			get { return typeof(UmlagePlanItem);}
		}
		public static UmlagePlanSet Fetch( IEntityAdapter adapter, short mandant) {
			return Fetch( adapter, mandant, false);
		}

		/// <summary>
		/// The filter is Mandant alone, so the result holds every plan of that client and may be
		/// empty.
		/// </summary>
		public static UmlagePlanSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(UmlagePlanItem.MandantFieldID, (object) mandant);
			
			return Fetch(adapter, parameters);
		}
		public static UmlagePlanSet Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlagePlanSet) adapter.Fetch<UmlagePlanSet>(parameters);
		}
		/// <summary>
		/// Searches only rows already loaded, with no query; returns whatever FindFirst yields when
		/// nothing matches.
		/// </summary>
		public UmlagePlanItem FindItem( short planID, short mandant ) {
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			predicates.AddEquals( UmlagePlanItem.PlanIDFieldID, (object) planID );
			predicates.AddEquals( UmlagePlanItem.MandantFieldID, (object) mandant );
			
			return FindFirst(predicates);
		}
		
	}
}

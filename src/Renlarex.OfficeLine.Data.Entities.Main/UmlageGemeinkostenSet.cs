/*
 * Loads UmlageGemeinkostenItem rows either for a whole Mandant or for one SchrittID within it, and
 * finds a single item in a loaded set by its three-part key. Every static overload ends in the
 * adapter-based Fetch, so callers can also pass a prepared QueryParameterList directly.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class UmlageGemeinkostenSet : EntitySet<UmlageGemeinkostenItem> {
		public UmlageGemeinkostenSet() {
		}

		public override Type EntityType {
			get { return typeof(UmlageGemeinkostenItem);}
		}
		public static UmlageGemeinkostenSet Fetch( IEntityAdapter adapter, short mandant) {
			return Fetch( adapter, mandant, false);
		}

		/// <summary>
		/// This form filters on Mandant only. It differs from the SchrittID overload below only by
		/// parameter count, so Fetch(adapter, 5, true) picks this overload and treats 5 as the
		/// mandant.
		/// </summary>
		public static UmlageGemeinkostenSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(UmlageGemeinkostenItem.MandantFieldID, (object) mandant);
			
			return Fetch(adapter, parameters);
		}
		public static UmlageGemeinkostenSet Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (UmlageGemeinkostenSet) adapter.Fetch<UmlageGemeinkostenSet>(parameters);
		}
		/// <summary>
		/// All three predicates must hold at once for FindFirst to match.
		/// </summary>
		public UmlageGemeinkostenItem FindItem( string von, short schrittID, short mandant ) {
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			predicates.AddEquals( UmlageGemeinkostenItem.VonFieldID, (object) von );
			predicates.AddEquals( UmlageGemeinkostenItem.SchrittIDFieldID, (object) schrittID );
			predicates.AddEquals( UmlageGemeinkostenItem.MandantFieldID, (object) mandant );
			
			return FindFirst(predicates);
		}
		
		/// <summary>
		/// Narrows the result to one step by adding both SchrittID and Mandant as clause
		/// parameters. The literals equal the values of the item's SchrittIDFieldID and
		/// MandantFieldID constants.
		/// </summary>
		public static UmlageGemeinkostenSet Fetch(IEntityAdapter adapter, short schrittID, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter("SchrittID", (object) schrittID);
			parameters.AddClauseParameter("Mandant", (object) mandant);
			
			return Fetch(adapter, parameters);
		}
	}
}

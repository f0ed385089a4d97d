/*
 * Loads collections of TransferXMLItem rows filtered by Mandant, and searches a set it has already
 * obtained. The mandant overloads build a QueryParameterList and pass it on to the adapter-based
 * Fetch. FindItem matches by key inside the set with no query.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class TransferXMLSet : EntitySet<TransferXMLItem> {
		public TransferXMLSet() {
		}

		public override Type EntityType {
			get { return typeof(TransferXMLItem);}
		}
		/// <summary>
		/// Shorthand for the three-argument overload with uncommittedSnapshot set to false.
		/// </summary>
		public static TransferXMLSet Fetch( IEntityAdapter adapter, short mandant) {
			return Fetch( adapter, mandant, false);
		}

		public static TransferXMLSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			// The field name is a literal here, so it has to match the Mandant field name used by
			// TransferXMLItem.
			parameters.AddClauseParameter("Mandant", (object) mandant);
			
			return Fetch(adapter, parameters);
		}
		public static TransferXMLSet Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (TransferXMLSet) adapter.Fetch<TransferXMLSet>(parameters);
		}
		/// <summary>
		/// Both predicates must match, so FindFirst looks for an item with this SchemaID and this
		/// Mandant together.
		/// </summary>
		public TransferXMLItem FindItem( int schemaID, short mandant ) {
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			predicates.AddEquals( "SchemaID", (object) schemaID );
			predicates.AddEquals( "Mandant", (object) mandant );
			
			return FindFirst(predicates);
		}
		
	}
}

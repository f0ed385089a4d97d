/*
 * Loads TransferXMLStreamsItem rows for one Mandant and finds a single item in a loaded set by its
 * StreamID and Mandant key. The mandant overloads build query parameters and route them through
 * the adapter-based Fetch. Field names come from the item class constants rather than literals.
 */
using System;
using System.Data.Common;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
namespace Renlarex.OfficeLine.Data.Entities.Main {

	[Serializable()]
	public class TransferXMLStreamsSet : EntitySet<TransferXMLStreamsItem> {
		public TransferXMLStreamsSet() {
		}

		public override Type EntityType {
			get { return typeof(TransferXMLStreamsItem);}
		}
		/// <summary>
		/// Defaults uncommittedSnapshot to false.
		/// </summary>
		public static TransferXMLStreamsSet Fetch( IEntityAdapter adapter, short mandant) {
			return Fetch( adapter, mandant, false);
		}

		public static TransferXMLStreamsSet Fetch( IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			
			parameters.AddClauseParameter(TransferXMLStreamsItem.MandantFieldID, (object) mandant);
			
			return Fetch(adapter, parameters);
		}
		public static TransferXMLStreamsSet Fetch( IEntityAdapter adapter, QueryParameterList parameters) {
			return (TransferXMLStreamsSet) adapter.Fetch<TransferXMLStreamsSet>(parameters);
		}
		/// <summary>
		/// Uses the item's key constants, so these predicates stay in step with the item's field
		/// names; both must match for FindFirst.
		/// </summary>
		public TransferXMLStreamsItem FindItem( int streamID, short mandant ) {
			PredicatePropertyCollection predicates = new PredicatePropertyCollection();
			
			predicates.AddEquals( TransferXMLStreamsItem.StreamIDFieldID, (object) streamID );
			predicates.AddEquals( TransferXMLStreamsItem.MandantFieldID, (object) mandant );
			
			return FindFirst(predicates);
		}
		
	}
}

/*
 * Holds a collection of SyncInfoResourceItem entries and loads them through an adapter. The static
 * Fetch overloads filter by Mandant only and end in the adapter's generic Fetch for the set type.
 * FindItem looks up one entry of this set by the full two-part key through the base FindFirst.
 */
using System;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Store Get and Set info for ERS resources
	/// </summary>
	[Serializable()]
	public class SyncInfoResourceSet : EntitySet<SyncInfoResourceItem>
	{
		public SyncInfoResourceSet()
		{
		}

		#region Public methods
		public override Type EntityType => typeof(SyncInfoResourceItem);
		#endregion

		#region Static methods

		/// <summary>
		/// Loads the rows of one Mandant with uncommittedSnapshot false.
		/// </summary>
		public static SyncInfoResourceSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return SyncInfoResourceSet.Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Only Mandant becomes a clause parameter, so the request covers every SyncInfoResourceID
		/// of that Mandant.
		/// </summary>
		public static SyncInfoResourceSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(SyncInfoResourceItem.MandantFieldID, mandant);
			return SyncInfoResourceSet.Fetch(adapter, parameters);
		}

		public static SyncInfoResourceSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<SyncInfoResourceSet>(parameters);
		}
		#endregion

		#region Public query methods

		/// <summary>
		/// The property names here are literals equal to the FieldID constants of
		/// SyncInfoResourceItem, so both must change together; both equality predicates go to
		/// FindFirst as one collection.
		/// </summary>
		public SyncInfoResourceItem FindItem(int syncInfoResourceID, short mandant)
		{
			var parameters = new PredicatePropertyCollection();
			parameters.AddEquals("SyncInfoResourceID", syncInfoResourceID);
			parameters.AddEquals("Mandant", mandant);
			return base.FindFirst(parameters);
		}
		#endregion
	}
}

/*
 * PicklistenPosChargenSet holds PicklistenPosChargenItem rows loaded through an IEntityAdapter,
 * either for a whole Mandant or for one PickPosId within a Mandant. Once loaded, FindItem searches
 * those rows in memory by the full three-part key without issuing another query.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PicklistenPosChargenSet
	
	[Serializable]
	public class PicklistenPosChargenSet : EntitySet<PicklistenPosChargenItem>
	{
		#region Constructors / Destructor
		public PicklistenPosChargenSet() 
		{
		}
		#endregion
		#region Entity Properties
		public override Type EntityType
		{
			get	{ return typeof(PicklistenPosChargenItem);}
		}
		#endregion

		#region Factory Methods
		
		public static PicklistenPosChargenSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a committed read by passing uncommittedSnapshot as false.
			return Fetch(adapter, mandant, false);
		}

		public static PicklistenPosChargenSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This literal has to match PicklistenPosChargenItem.MandantFieldID, because the set
			// names the field on its own instead of using the constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static PicklistenPosChargenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PicklistenPosChargenSet>(parameters);
		}
		#endregion

		#region Methods
		// **************************************************************************
		/// <summary>
		///   This function lookups an item by the PK fields, if not found it returns null
		/// </summary>
		// **************************************************************************
		public PicklistenPosChargenItem FindItem(Int32 pickPosId, String charge, Int16 mandant)
		{
			// All three equality predicates must hold, so a match needs PickPosId, Charge and
			// Mandant all equal. Only items already in the set are searched.
			PredicatePropertyCollection props = new PredicatePropertyCollection();
			props.AddEquals("PickPosId", pickPosId);
			props.AddEquals("Charge", charge);
			props.AddEquals("Mandant", mandant);
			return base.FindFirst(props);
		}
		#endregion
		#region Fetch By Database Index

		/// <summary>
		/// There is no overload without uncommittedSnapshot, so callers always pick the read mode.
		/// The literals follow the item's spelling PickPosId and Mandant.
		/// </summary>
		public static PicklistenPosChargenSet Fetch(IEntityAdapter adapter, Int32 pickPosId, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("PickPosId", pickPosId);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		#endregion
	}
	#endregion
}

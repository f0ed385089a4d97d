/*
 * PicklistenPosFLifoSet holds PicklistenPosFLifoItem rows loaded through an IEntityAdapter, either
 * for a whole Mandant or for one PickPosID within a Mandant. FindItem then searches the loaded
 * rows in memory by PickPosID, BestandsID and Mandant without another database round trip.
 */
using System;

using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region PicklistenPosFLifoSet
	
	[Serializable]
	public class PicklistenPosFLifoSet : EntitySet<PicklistenPosFLifoItem>
	{
		#region Constructors / Destructor
		public PicklistenPosFLifoSet() 
		{
		}
		#endregion
		#region Entity Properties
		public override Type EntityType
		{
			get	{ return typeof(PicklistenPosFLifoItem);}
		}
		#endregion

		#region Factory Methods
		
		public static PicklistenPosFLifoSet Fetch(IEntityAdapter adapter, Int16 mandant)
		{
			// Defaults to a committed read by passing uncommittedSnapshot as false.
			return Fetch(adapter, mandant, false);
		}

		public static PicklistenPosFLifoSet Fetch(IEntityAdapter adapter, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This literal has to match PicklistenPosFLifoItem.MandantFieldID, because the set
			// names the field on its own instead of using the constant.
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}

		public static PicklistenPosFLifoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PicklistenPosFLifoSet>(parameters);
		}
		#endregion

		#region Methods
		// **************************************************************************
		/// <summary>
		///   This function lookups an item by the PK fields, if not found it returns null
		/// </summary>
		// **************************************************************************
		public PicklistenPosFLifoItem FindItem(Int32 pickPosID, Int32 bestandsID, Int16 mandant)
		{
			// A match needs all three fields equal, and only items already in the set are
			// searched.
			PredicatePropertyCollection props = new PredicatePropertyCollection();
			props.AddEquals("PickPosID", pickPosID);
			props.AddEquals("BestandsID", bestandsID);
			props.AddEquals("Mandant", mandant);
			return base.FindFirst(props);
		}
		#endregion
		#region Fetch By Database Index

		/// <summary>
		/// There is no overload without uncommittedSnapshot, so callers always pick the read mode.
		/// The literal uses the item's spelling PickPosID.
		/// </summary>
		public static PicklistenPosFLifoSet Fetch(IEntityAdapter adapter, Int32 pickPosID, Int16 mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter("PickPosID", pickPosID);
			parameters.AddClauseParameter("Mandant", mandant);
			return Fetch(adapter, parameters);
		}
		#endregion
	}
	#endregion
}

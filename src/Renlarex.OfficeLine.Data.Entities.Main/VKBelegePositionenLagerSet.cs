/*
 * Collection of VKBelegePositionenLagerItem rows. The static Fetch overloads load rows through an
 * IEntityAdapter, either every row of one Mandant or the rows matching a supplied
 * QueryParameterList, while FindItem searches only the items already held in the set.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenLagerSet : EntitySet<VKBelegePositionenLagerItem>
	{
		public VKBelegePositionenLagerSet()
			: base()
		{
		}

		#region Overridden Properties

		/// <summary>
		/// Returns the item type rather than the set type, which matches the item's own EntityType.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegePositionenLagerItem);
			}
		}

		#endregion

		#region Static Methods

		public static VKBelegePositionenLagerSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static VKBelegePositionenLagerSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(VKBelegePositionenLagerItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenLagerSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenLagerSet>(parameters);
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Builds an equality predicate on all four key columns and returns the first loaded item
		/// that matches it; no query is sent to the adapter.
		/// </summary>
		public VKBelegePositionenLagerItem FindItem(int belPosID, int belPosStID, int platzID, short mandant)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(VKBelegePositionenLagerItem.BelPosIDFieldID, belPosID);
			predicate.AddEquals(VKBelegePositionenLagerItem.BelPosStIDFieldID, belPosStID);
			predicate.AddEquals(VKBelegePositionenLagerItem.PlatzIDFieldID, platzID);
			predicate.AddEquals(VKBelegePositionenLagerItem.MandantFieldID, mandant);
			return base.FindFirst(predicate);
		}
		#endregion
	}
}

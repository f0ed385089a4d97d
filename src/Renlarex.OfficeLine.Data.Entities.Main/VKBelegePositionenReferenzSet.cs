/*
 * Collection of VKBelegePositionenReferenzItem rows. The static Fetch overloads load rows through
 * an IEntityAdapter, filtering either on Mandant alone or on any supplied QueryParameterList, and
 * FindItem searches the loaded items by the full seven-column key.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenReferenzSet : EntitySet<VKBelegePositionenReferenzItem>
	{
		public VKBelegePositionenReferenzSet()
			: base()
		{
		}

		#region Overridden Properties

		/// <summary>
		/// Gives the item type rather than the set type.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegePositionenReferenzItem);
			}
		}

		#endregion

		#region Static Methods

		public static VKBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		/// <summary>
		/// Filters on Mandant only, so every row of that Mandant is loaded whatever its BelPosID or
		/// references are; uncommittedSnapshot is copied into the parameter list.
		/// </summary>
		public static VKBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(VKBelegePositionenReferenzItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenReferenzSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenReferenzSet>(parameters);
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// All seven key values must match, and the first loaded item that does is returned; no
		/// adapter query is made.
		/// </summary>
		public VKBelegePositionenReferenzItem FindItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(VKBelegePositionenReferenzItem.BelPosIDFieldID, belPosID);
			predicate.AddEquals(VKBelegePositionenReferenzItem.Referenz1FieldID, referenz1);
			predicate.AddEquals(VKBelegePositionenReferenzItem.Referenz2FieldID, referenz2);
			predicate.AddEquals(VKBelegePositionenReferenzItem.Referenz3FieldID, referenz3);
			predicate.AddEquals(VKBelegePositionenReferenzItem.Referenz4FieldID, referenz4);
			predicate.AddEquals(VKBelegePositionenReferenzItem.Referenz5FieldID, referenz5);
			predicate.AddEquals(VKBelegePositionenReferenzItem.MandantFieldID, mandant);
			return base.FindFirst(predicate);
		}
		#endregion
	}
}

/*
 * Collection of VKBelegePositionenLieferinfoItem rows. The static Fetch overloads load rows
 * through an IEntityAdapter, either all rows of one Mandant or the rows matching a given
 * QueryParameterList, and FindItem looks up a loaded row by its two key values.
 */
using System;

using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenLieferinfoSet : EntitySet<VKBelegePositionenLieferinfoItem>
	{
		public VKBelegePositionenLieferinfoSet()
			: base()
		{
		}

		#region Overridden Properties

		/// <summary>
		/// Reports the item type, just as the item class itself does.
		/// </summary>
		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegePositionenLieferinfoItem);
			}
		}

		#endregion

		#region Static Methods

		public static VKBelegePositionenLieferinfoSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(adapter, mandant, false);
		}

		public static VKBelegePositionenLieferinfoSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(VKBelegePositionenLieferinfoItem.MandantFieldID, mandant);
			return Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenLieferinfoSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenLieferinfoSet>(parameters);
		}

		#endregion

		#region Public Methods

		/// <summary>
		/// Matches LieferinfoID and Mandant against the items already in the set and returns the
		/// first hit, without querying the adapter.
		/// </summary>
		public VKBelegePositionenLieferinfoItem FindItem(int lieferinfoID, short mandant)
		{
			PredicatePropertyCollection predicate = new PredicatePropertyCollection();
			predicate.AddEquals(VKBelegePositionenLieferinfoItem.LieferinfoIDFieldID, lieferinfoID);
			predicate.AddEquals(VKBelegePositionenLieferinfoItem.MandantFieldID, mandant);
			return base.FindFirst(predicate);
		}
		#endregion
	}
}

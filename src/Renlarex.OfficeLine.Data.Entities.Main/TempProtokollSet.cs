/*
 * Holds a collection of TempProtokollItem entities fetched through an IEntityAdapter. The Fetch
 * overloads funnel into one adapter call with no clause added, and FindItem picks one entry by ID
 * from the items already loaded.
 */
using System;

using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class TempProtokollSet : EntitySet<TempProtokollItem>
	{
		public TempProtokollSet()
		{
		}

		public override Type EntityType
		{
			get
			{
				return typeof(TempProtokollItem);
			}
		}

		#region Fetch
		public static TempProtokollSet Fetch(IEntityAdapter adapter)
		{
			return TempProtokollSet.Fetch(adapter, false);
		}

		public static TempProtokollSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			return TempProtokollSet.Fetch(adapter, parameters);
		}

		public static TempProtokollSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempProtokollSet>(parameters);
		}
		#endregion


		/// <summary>
		/// Single-key lookup using the item's IDFieldID constant, so it follows any change to that
		/// name; if FindFirst yields null, the cast returns null.
		/// </summary>
		public TempProtokollItem FindItem(int iD)
		{
			return (TempProtokollItem)base.FindFirst(TempProtokollItem.IDFieldID, iD);
		}
	}
}

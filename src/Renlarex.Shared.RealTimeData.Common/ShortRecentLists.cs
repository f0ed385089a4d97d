/*
 * Defines the compact form of recent lists used when saving. Each ShortRecentList identifies a
 * list by resource and name and holds a set of entries, each made of a key and a key extension.
 * ShortRecentLists collects such lists. The comparer treats two lists as equal when their Resource
 * strings match, so it groups or de-duplicates lists by resource while ignoring names and entries.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
	[Serializable]
	public class ShortRecentListEntry : DataContainer
	{
		public ShortRecentListEntry()
		{
		}

		public string Key
		{
			get { return GetValue<string>("Key"); }
			set { this["Key"] = value; }
		}

		public string KeyExtension
		{
			get { return GetValue<string>("KeyExtension"); }
			set { this["KeyExtension"] = value; }
		}
	}

	[Serializable]
	public class ShortRecentListEntries : DataContainerSet<ShortRecentListEntry>
	{
		public ShortRecentListEntries()
		{
		}

		public ShortRecentListEntries(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("ShortRecentListEntries: Count = {0}", Count);
		}
	}

	[Serializable]
	public class ShortRecentList : DataContainer
	{
		public ShortRecentList()
		{
		}

		public string Resource
		{
			get { return GetValue<string>("Resource"); }
			set { this["Resource"] = value; }
		}

		public string Name
		{
			get { return GetValue<string>("Name"); }
			set { this["Name"] = value; }
		}

		public ShortRecentListEntries RecentListEntries
		{
            // The factory supplies an empty ShortRecentListEntries for the getter to use when the
            // list holds no entry set.
            get { return GetChild<ShortRecentListEntries>("RecentListEntries", () => new ShortRecentListEntries()); }
            set { SetChild<ShortRecentListEntries>(value, "RecentListEntries"); }
		}
	}


	[Serializable]
	public class ShortRecentLists : DataContainerSet<ShortRecentList>
	{
		public ShortRecentLists()
		{
		}

		public ShortRecentLists(IDataContainerElement element)
			: base(element)
		{
		}

		public override string ToString()
		{
			return string.Format("ShortRecentLists: Count = {0}", Count);
		}
	}

	/// <summary>
	/// Names and entries play no part: two lists with Resource "A" and different names compare
	/// equal.
	/// </summary>
	public class ShortRecentListsEntryResourceComparer : IEqualityComparer<ShortRecentList>
	{
		public bool Equals(ShortRecentList x, ShortRecentList y)
		{
			// Two nulls or the same instance are equal, while a null against a list is not.
			if (ReferenceEquals(x, y))
				return true;

			if (ReferenceEquals(x, null) || ReferenceEquals(y, null))
				return false;

			return x.Resource == y.Resource;
		}
		public int GetHashCode(ShortRecentList shortRecentListsEntry)
		{
			if (ReferenceEquals(shortRecentListsEntry, null))
				return 0;

			// The hash depends on Resource alone, which matches Equals; a null Resource hashes to
			// 0, the same as a null list.
			int hash = (shortRecentListsEntry.Resource == null ? 0 : shortRecentListsEntry.Resource.GetHashCode());

			return hash;
		}
	}
}

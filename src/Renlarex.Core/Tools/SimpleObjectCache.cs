/*
 * Stores values under string keys that compare case-insensitively by current culture, in a
 * synchronized Hashtable. Add overwrites an existing key instead of failing.
 */
using System;
using System.Collections;

namespace Renlarex.Core.Tools
{
	public class SimpleObjectCache<TValue>
	{
		private readonly Hashtable _internalCache;

		public SimpleObjectCache()
		{
			_internalCache =
				Hashtable.Synchronized(new Hashtable(StringComparer.CurrentCultureIgnoreCase));
		}

		public void Add(string key, TValue value)
		{
			lock (_internalCache.SyncRoot)
			{
				// Hashtable.Add throws on a duplicate key, so any existing entry is removed first.
				// The lock makes the remove and add one step.
				if (Contains(key))
					_internalCache.Remove(key);
				_internalCache.Add(key, value);
			}
		}

		public TValue GetValue(string key)
		{
			return Contains(key) ? (TValue) _internalCache[key] : default(TValue);
		}

		public bool TryGetValue(string key, out TValue value)
		{
			value = GetValue(key);
			// Success is judged by a non-null value, not by key presence.
			return value != null;
		}

		public bool Contains(string key)
		{
			return _internalCache.ContainsKey(key);
		}

		public void Clear()
		{
			_internalCache.Clear();
		}
	}
}

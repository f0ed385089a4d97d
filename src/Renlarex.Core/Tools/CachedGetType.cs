/*
 * Memoizes Type.GetType per name; unresolved names are cached too, as null, so later calls also
 * return null.
 */
using System;

namespace Renlarex.Core.Tools
{
	public class CachedGetType
	{
		public Type GetType(string typeName)
		{
			return _cache.GetOrAdd(typeName, Type.GetType);
		}

		private readonly System.Collections.Concurrent.ConcurrentDictionary<string, Type> _cache = new System.Collections.Concurrent.ConcurrentDictionary<string, Type>();
	}
}

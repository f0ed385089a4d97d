using System;
using System.Linq;

namespace Renlarex.OfficeLine.Security
{
	/// <summary>
	/// Represents a from option collection.
	/// </summary>
	public class SecFormOptionCollection: System.Collections.ObjectModel.KeyedCollection<string, SecFormOption>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="SecFormOptionCollection"/> class.
		/// </summary>
		public SecFormOptionCollection()
			:base(StringComparer.OrdinalIgnoreCase)
		{}

		/// <summary>
		/// When implemented in a derived class, extracts the key from the specified element.
		/// </summary>
		/// <param name="item">The element from which to extract the key.</param>
		/// <returns>The key for the specified element.</returns>
		protected override string GetKeyForItem(SecFormOption item)
		{
			// Keys compare case-insensitively, so control keys differing only in case collide and
			// Add throws on a duplicate.
			return item.ControlKey;
		}

		/// <summary>
		/// Trys the get a value from the collection.
		/// </summary>
		/// <param name="name">The name.</param>
		/// <param name="item">The item.</param>
		/// <returns></returns>
		public bool TryGetValue(string name, out SecFormOption item)
		{
			// Contains followed by the indexer does two lookups; an absent key gives null and
			// false instead of throwing.
			if (Contains(name))
			{
				item = this[name];
				return true;
			}
			else
			{
				item = null;
				return false;
			}
		}
	}
}

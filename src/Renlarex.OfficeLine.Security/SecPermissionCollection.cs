/*
 * Holds permissions keyed by their Name with case-insensitive ordinal comparison, so "Edit" and
 * "EDIT" find the same item.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Security {
	/// <summary>
	/// Indexed collection of <see cref="SecPermission">SecPermission</see> objects.
	/// </summary>
	internal class SecPermissionCollection : KeyedCollection<string, SecPermission> {
		internal SecPermissionCollection()
			: base(StringComparer.OrdinalIgnoreCase) {
		}

		/// <summary>
		/// The key is taken when an item is added, so renaming a permission later leaves it stored
		/// under its old key.
		/// </summary>
		protected override string GetKeyForItem(SecPermission item) {
			return item.Name;
		}

		/// <summary>
		/// A missing key gives false and a null item instead of the indexer's exception.
		/// </summary>
		public bool TryGetValue(string key, out SecPermission item) {
			if (Contains(key)) {
				item = this[key];
				return true;
			} else {
				item = null;
				return false;
			}
		}
	}
}

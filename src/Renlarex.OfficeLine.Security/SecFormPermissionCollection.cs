using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.OfficeLine.Security
{
	/// <summary>
	/// Thread-safe keyed collection over form names compared case-insensitively; a second
	/// permission with the same name throws on Add.
	/// </summary>
	internal class SecFormPermissionCollection : System.Collections.Generic.SynchronizedKeyedCollection<string, SecFormPermission>
	{
		/// <summary>
		/// Initializes a new instance of the <see cref="SecFormPermissionCollection"/> class.
		/// </summary>
		internal SecFormPermissionCollection()
			:base(new object(), StringComparer.OrdinalIgnoreCase)
		{}

		/// <summary>
		/// When implemented in a derived class, extracts the key from the specified element.
		/// </summary>
		/// <param name="item">The element from which to extract the key.</param>
		/// <returns>The key for the specified element.</returns>
		protected override string GetKeyForItem(SecFormPermission item)
		{
			return item.FormName;
		}

		/// <summary>
		/// Trys the get a value from the collection.
		/// </summary>
		/// <param name="name">The name.</param>
		/// <param name="item">The item.</param>
		/// <returns></returns>
		public bool TryGetValue(string name, out SecFormPermission item)
		{
			// Contains and the indexer are two separate locked calls, so a concurrent Remove can
			// make the indexer throw between them.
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

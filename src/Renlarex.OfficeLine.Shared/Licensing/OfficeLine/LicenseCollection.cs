using System;
using System.Collections.ObjectModel;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Licensing.OfficeLine
{
	/// <summary>
	/// Represents a strongly typed list of License objects that can be accessed by key.
	/// </summary>
	public class LicenseCollection : KeyedCollection<string, ILicense>
	{
		/// <summary>
		/// Initializes a new instance of the LicenseCollection class.
		/// </summary>
		public LicenseCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {

        }

		/// <summary>
		/// Extracts the key from a specified element.
		/// </summary>
		/// <param name="item">The element from which to extract the key.</param>
		/// <returns>Returns the key for the specified element.</returns>
        protected override string GetKeyForItem(ILicense item)
        {
			// Keys are token names compared ignoring case, so adding two licences whose names
			// differ only in case throws ArgumentException as a duplicate key.
			return item.ApplicationToken.Name;
        }
	}
}

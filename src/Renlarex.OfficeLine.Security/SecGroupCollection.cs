using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents a group collection
    /// </summary>
    internal class SecGroupCollection: System.Collections.ObjectModel.KeyedCollection<string, SecGroup>
    {
        /// <summary>
        /// When implemented in a derived class, extracts the key from the specified element.
        /// </summary>
        /// <param name="item">The element from which to extract the key.</param>
        /// <returns>The key for the specified element.</returns>
        protected override string GetKeyForItem(SecGroup item)
        {
            return GetKey(item.Name);
        }

        internal static string GetKey(string name)
        {
            // Keys ignore case and trailing spaces; for example "Sales  " and "sales" map to the
            // same key "SALES". A null name throws.
            return name.ToUpperInvariant().TrimEnd();
        }

        /// <summary>
        /// Determines whether the specified name is contained.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <returns>
        ///     <c>true</c> if the specified name is contained; otherwise, <c>false</c>.
        /// </returns>
        public bool Contains(string name)
        {
            // Hides the base Contains so that every lookup by name goes through the same key
            // normalization.
            return base.Contains(GetKey(name));
        }

        /// <summary>
        /// Trys the get a value from the collection.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <param name="item">The item.</param>
        /// <returns></returns>
        public bool TryGetValue(string name, out SecGroup item)
        {
            string ownName = GetKey(name);

            // GetKey is applied twice here; this is harmless because normalizing an already
            // normalized key leaves it unchanged.
            if (Contains(ownName))
            {
                item = this[ownName];
                return true;
            }
            else
            {
                item = null;
                return false;
            }
        }

        /// <summary>
        /// Returns the object with a given name.
        /// </summary>
        /// <value></value>
        public new SecGroup this[string name]
        {
            get
            {
                return base[GetKey(name)];
            }
        }

        /// <summary>
        /// Removes the group with the given name from the collection.
        /// </summary>
        /// <param name="name">The name.</param>
        public void Remove(string name)
        {
            base.Remove(GetKey(name));
        }
    }
}

/*
 * Keeps security options keyed by their Name, compared ordinally without case, and offers a lookup
 * that returns false and null for a missing name instead of throwing.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Security
{

    internal class SecOptionCollection : KeyedCollection<string, SecOption>
    {
        internal SecOptionCollection() : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        /// <summary>
        /// The key is read when an option is added, so Name must be set before Add.
        /// </summary>
        protected override string GetKeyForItem(SecOption item)
        {
            return item.Name;
        }

        #region TryGetValue

        public bool TryGetValue(string name, out SecOption item)
        {
            if (Contains(name) == true)
            {
                item = this[name];
                return true;
            }
            item = null;
            return false;
        }

        #endregion

    }
}

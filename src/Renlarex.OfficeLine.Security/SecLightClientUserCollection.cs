/*
 * Holds light-client users keyed by user name, compared ordinally without case, so "Admin" and
 * "admin" find the same entry; TryGetValue adds a lookup that yields false and null instead of
 * throwing.
 */
using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Stores a collection of SecLightClientUser objects. 
    /// </summary>
    public class SecLightClientUserCollection : KeyedCollection<String, SecLightClientUser>
    {
        public SecLightClientUserCollection() : base(StringComparer.OrdinalIgnoreCase)
        {

        }

        protected override String GetKeyForItem(SecLightClientUser item)
        {
            return item.Username;
        }

        /// <summary>
        /// Contains is checked before the indexer, so a missing name returns false with a null item
        /// rather than throwing.
        /// </summary>
        public bool TryGetValue(string username, out SecLightClientUser item)
        {
            if (Contains(username))
            {
                item = this[username];
                return true;
            }

            item = null;
            return false;
        }
    }
}

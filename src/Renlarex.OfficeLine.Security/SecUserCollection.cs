/*
 * Keys users by their Name upper-cased invariantly with trailing spaces removed, so lookups ignore
 * case and trailing blanks; the string Contains, TryGetValue, indexer and Remove apply the same
 * normalization to the names passed in.
 */
using System;
using System.Collections.ObjectModel;
using System.Security.Principal;

namespace Renlarex.OfficeLine.Security
{
    public class SecUserCollection : KeyedCollection<string, SecUser>
    {
        protected override string GetKeyForItem(SecUser item)
        {
            return GetKey(item.Name);
        }

        /// <summary>
        /// For example "Admin  " and "ADMIN" both map to "ADMIN"; a null name throws
        /// NullReferenceException.
        /// </summary>
        static internal string GetKey(string name)
        {
            return name.ToUpperInvariant().TrimEnd();
        }

        public bool Contains(string name)
        {
            return base.Contains(GetKey(name));
        }

        public bool TryGetValue(string name, out SecUser item)
        {
            var key = GetKey(name);
            // Contains normalizes again, which leaves an already normalized key unchanged.
            if (Contains(key))
            {
                item = this[key];
                return true;
            }
            else
            {
                item = null;
                return false;
            }
        }

        public SecUser TryGetItem(string name)
        {
            SecUser user;
            TryGetValue(name, out user);
            return user;
        }

        public new SecUser this[string name]
        {
            get { return base[GetKey(name)]; }
        }

        public new void Remove(string name)
        {
            base.Remove(GetKey(name));
        }
    }
}

/*
 * Holds rights values per user or group and rights masks per light client, in keyed collections
 * with lookup and removal that do not throw for missing keys. SecRight entries are keyed by type
 * and upper-cased name, so lookups ignore the case of the name but still keep users and groups
 * apart.
 */
using System;
using System.Collections.ObjectModel;
using System.Globalization;

namespace Renlarex.OfficeLine.Security
{
    internal class SecRight
    {
        public string UserName { get; set; }

        public UserType UserType { get; set; }

        public int Rights { get; set; }
    }

    internal class SecRightCollection : KeyedCollection<string, SecRight>
    {
        protected override string GetKeyForItem(SecRight item)
        {
            return GetKey(item.UserType, item.UserName);
        }

        private static string GetKey(UserType userType, string userName)
        {
            // For example, UserType.User with "Meyer" gives "User_MEYER"; a null userName throws
            // from ToUpperInvariant.
            return string.Format(CultureInfo.InvariantCulture, "{0}_{1}", userType, userName.ToUpperInvariant());
        }

        public bool TryGetValue(UserType userType, string userName, out SecRight secRight)
        {
            var key = GetKey(userType, userName);
            // Contains followed by the indexer means two lookups; a missing key leaves secRight
            // null and returns false.
            if (Contains(key))
            {
                secRight = this[key];
                return true;
            }

            secRight = null;

            return false;
        }

        public void Remove(UserType userType, string userName)
        {
            // Removing a key that is absent does nothing.
            Remove(GetKey(userType, userName));
        }
    }

    internal class SecRightMask
    {
        private string _lightClientName;
        private int _rights;

        public SecRightMask()
        {
        }

        public string LightClientName
        {
            get
            {
                return _lightClientName;
            }

            set
            {
                _lightClientName = value;
            }
        }

        public int Rights
        {
            get
            {
                return _rights;
            }

            set
            {
                _rights = value;
            }
        }
    }

    internal class SecRightMaskCollection : KeyedCollection<string, SecRightMask>
    {
        protected override string GetKeyForItem(SecRightMask item)
        {
            // Keys are the light client name as is, compared with the default string comparer, so
            // case matters here, unlike in SecRightCollection.
            return item.LightClientName;
        }

        public bool TryGetValue(string lightClientName, out SecRightMask secRightMask)
        {
            var key = lightClientName;
            if (Contains(key))
            {
                secRightMask = this[key];
                return true;
            }

            secRightMask = null;
            return false;
        }

        /// <summary>
        /// userType is not used; removal goes by light client name alone.
        /// </summary>
        public void Remove(UserType userType, string lightClientName)
        {
            Remove(lightClientName);
        }
    }
}

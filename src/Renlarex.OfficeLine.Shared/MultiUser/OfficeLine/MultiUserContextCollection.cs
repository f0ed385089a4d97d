using Renlarex.Core.MultiUser;
using System;
using System.Collections.ObjectModel;
using System.Linq;

namespace Renlarex.MultiUser.OfficeLine
{
    /// <summary>
    /// Contexts are keyed by Name with ordinal, case-insensitive comparison. Adding a second
    /// context whose name differs only in case throws ArgumentException.
    /// </summary>
    public class MultiUserContextCollection : KeyedCollection<string, IMultiUserContext>
    {
        #region Ctor/Dtor
        /// <summary>
        /// Initializes a new instance of the <see cref="MultiUserContextCollection"/> class.
        /// </summary>
        public MultiUserContextCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }
        #endregion Ctor/Dtor

        #region Methods
        /// <summary>
        /// When implemented in a derived class, extracts the key from the specified element.
        /// </summary>
        /// <param name="item">
        /// The listElement from which to extract the key.
        /// </param>
        /// <returns>
        /// The key for the specified listElement.
        /// </returns>
        protected override string GetKeyForItem(IMultiUserContext item)
        {
            return item.Name;
        }

        /// <summary>
        /// Tries the get value.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <param name="value">The value.</param>
        public Boolean TryGetValue(string name, out IMultiUserContext value)
        {
            // A null name makes Contains throw ArgumentNullException. An unknown name sets value
            // to null and returns false.
            if (Contains(name))
            {
                value = this[name];
                return true;
            }
            value = null;
            return false;
        }
        #endregion Methods
    }
}

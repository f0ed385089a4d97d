using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Keyed access to a typed set in the form the part calls it.
    /// </summary>
    internal static class DataContainerSetExtensions
    {
        /// <summary>
        /// Returns the item with the given key; unlike TryGetItem a missing key throws.
        /// </summary>
        public static T GetItemEx<T>(this DataContainerSet<T> set, string keyValue) where T : DataContainer, new()
        {
            var item = set.TryGetItem(keyValue);
            if (item == null)
                throw new KeyNotFoundException(string.Format("The set holds no item with the key '{0}'.", keyValue));
            return item;
        }
    }
}

using System;
using System.Collections;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// A collection of <see cref="IGenericDevice"/> instances.
    /// </summary>
    public class GenericDeviceCollection : IEnumerable<IGenericDevice>
    {
        /// <summary>
        /// Devices are kept in insertion order, and duplicate friendly names are allowed; lookups
        /// by name return the first match.
        /// </summary>
        private readonly List<IGenericDevice> _internalList;

        /// <summary>
        /// Creates a new instance of the <see cref="GenericDeviceCollection"/>
        /// type.
        /// </summary>
        public GenericDeviceCollection()
        {
            _internalList = new List<IGenericDevice>();
        }

        /// <summary>
        /// Removes all elements from the collection.
        /// </summary>
        public void Clear()
        {
            _internalList.Clear();
        }

        /// <summary>
        /// Adds an <see cref="IGenericDevice"/> to the collection.
        /// </summary>
        /// <param name="device">A <see cref="IGenericDevice"/> to add.</param>
        public void Add(IGenericDevice device)
        {
            _internalList.Add(device);
        }

        /// <summary>
        /// Determines if the collection contains a device with a specific
        /// friendly name.
        /// </summary>
        /// <param name="friendlyName">The friendly name to check.</param>
        /// <returns><B>true</B> if a device with the friendly name exists
        /// in the collection; otherwise <B>false</B>.</returns>
        public bool Contains(string friendlyName)
        {
            // Matching ignores case and uses ordinal comparison, so "Main" and "MAIN" count as the
            // same device.
            return _internalList.FindIndex(CompareByFriendlyName(friendlyName)) >= 0;
        }

        /// <summary>
        /// Gets an <see cref="IGenericDevice"/> instance by its friendly name.
        /// </summary>
        /// <param name="name">The friendly name of the device to retrieve.</param>
        /// <returns>The <see cref="IGenericDevice"/> instance whose
        /// <see cref="IGenericDevice.FriendlyName"/> property is
        /// equal to <paramref name="name"/>; null if no such device
        /// exists in the collection.</returns>
        public IGenericDevice this[string name]
        {
            get
            {
                return FindFirst(name);
            }
        }

        private IGenericDevice FindFirst(string name)
        {
            // List.Find returns null when nothing matches, which is what the indexer hands back
            // for an unknown name.
            return _internalList.Find(CompareByFriendlyName(name));
        }

        /// <summary>
        /// The lambda captures the name, and string.Equals handles a null name or a null
        /// FriendlyName without throwing.
        /// </summary>
        private static Predicate<IGenericDevice> CompareByFriendlyName(string name)
        {
            return delegate(IGenericDevice item)
            {
                return
                    string.Equals(
                        name,
                        item.FriendlyName,
                        StringComparison.OrdinalIgnoreCase);
            };
        }

        #region Implementation of ICollection
        /// <summary>
        /// Gets the number of items in this collection.
        /// </summary>
        /// <value>The number of items in this collection.</value>
        public int Count
        {
            get { return _internalList.Count; }
        }
        #endregion

        #region Implementation of IEnumerable
        /// <summary>
        /// Returns an enumerator that iterates through a collection.
        /// </summary>
        /// <returns>An <see cref="IEnumerator"/> object that can be used to 
        /// iterate through the collection.</returns>
        public IEnumerator<IGenericDevice> GetEnumerator()
        {
            return _internalList.GetEnumerator();
        }
        #endregion

        #region Implementation of IEnumerable
        /// <summary>
        /// The non-generic enumerator reuses the list enumerator, so changing the collection while
        /// enumerating throws in both forms.
        /// </summary>
        IEnumerator IEnumerable.GetEnumerator()
        {
            return _internalList.GetEnumerator();
        }
        #endregion
    }
}

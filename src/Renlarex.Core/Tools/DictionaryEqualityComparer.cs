using System;
using System.Collections;
using System.Collections.Generic;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Represents a standard implementation of equality comparer for dictionaries.
    /// </summary>
    public class DictionaryEqualityComparer : EqualityComparer<IDictionary>
    {
#pragma warning disable 1591

        static DictionaryEqualityComparer()
        {
            // Default hides EqualityComparer<IDictionary>.Default, so callers of this type get
            // this comparer.
            Default = new DictionaryEqualityComparer();
        }

#pragma warning restore 1591

        /// <summary>
        /// Gets the default equality comparer used to compare instances of the <see cref="IDictionary"/> type.
        /// </summary>
        public static new DictionaryEqualityComparer Default { get; private set; }

        /// <summary>
        /// Gets the comparer for elements of dictionaries.
        /// </summary>
        public IEqualityComparer ValueComparer { get; private set; }

        /// <summary>
        /// Creates the new instance of the <see cref="DictionaryEqualityComparer"/> type.
        /// </summary>
        public DictionaryEqualityComparer() : this(null)
        {
        }

        /// <summary>
        /// Creates the new instance of the <see cref="DictionaryEqualityComparer"/> type.
        /// </summary>
        /// <param name="valueComparer">The comparer for elements of dictionaries.</param>
        public DictionaryEqualityComparer([CanBeNull] IEqualityComparer valueComparer)
        {
            // A null value comparer falls back to default object equality.
            ValueComparer = valueComparer ?? EqualityComparer<object>.Default;
        }

        /// <summary>
        /// Determines whether the specified objects are equal.
        /// </summary>
        /// <returns>
        ///     <b>true</b> if the specified objects are equal; otherwise, <b>false</b>.
        /// </returns>
        /// <param name="x">The first object of type <see cref="IDictionary"/> to compare.</param>
        /// <param name="y">The second object of type <see cref="IDictionary"/> to compare.</param>
        public override bool Equals(IDictionary x, IDictionary y)
        {
            if (ReferenceEquals(x, y))
                return true;
            if (x == null || y == null)
                return false;
            // Equal counts plus every key of x being present in y means both hold the same key
            // set.
            if (x.Count != y.Count)
                return false;
            IDictionaryEnumerator enumerator = x.GetEnumerator();
            try
            {
                while (enumerator.MoveNext())
                {
                    object key = enumerator.Key;
                    object valueX = enumerator.Value;
                    // Contains is checked before the indexer, so a missing key is not confused
                    // with a null value stored in y.
                    if (!y.Contains(key))
                        return false;
                    if (!ValueComparer.Equals(valueX, y[key]))
                        return false;
                }
            }
            finally
            {
                // IDictionaryEnumerator itself is not IDisposable, but the concrete enumerator may
                // be.
                var disposable = enumerator as IDisposable;
                if (disposable != null)
                    disposable.Dispose();
            }
            return true;
        }

        /// <summary>
        /// Returns a hash code for the specified object.
        /// </summary>
        /// <returns>
        /// A hash code for the specified object.
        /// </returns>
        /// <param name="obj">The <see cref="IDictionary"/> for which a hash code is to be returned.</param>
        public override int GetHashCode(IDictionary obj)
        {
            // A constant hash stays consistent with Equals for any contents. Hashed collections
            // keyed by dictionaries then degrade to linear search.
            return 0;
        }
    }
}

using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using JetBrains.Annotations;

// ReSharper disable PossibleMultipleEnumeration

namespace Renlarex.Core.Tools
{
    [PublicAPI]
    public static class EnumerableExtensions
    {
        /// <summary>
        /// Wraps a single item, including null, in a one-element sequence.
        /// </summary>
        [NotNull]
        public static IEnumerable<T> Yield<T>([CanBeNull] this T item)
        {
            yield return item;
        }


        /// <summary>
        /// Gets whether or not the enumerable is empty.
        /// </summary>
        public static bool IsEmpty([NotNull] this IEnumerable @this)
        {
            if(@this == null)
                throw new ArgumentNullException(nameof(@this));

            // Reads at most one element, so lazy or infinite sequences are not fully enumerated.
            IEnumerator enumerator = @this.GetEnumerator();
            try
            {
                return !enumerator.MoveNext();
            }
            finally
            {
                (enumerator as IDisposable)?.Dispose();
            }
        }


        /// <summary>
        /// Gets whether or not the enumerable has only one item.
        /// </summary>
        public static bool IsSingle([NotNull] this IEnumerable @this)
        {
            if(@this == null)
                throw new ArgumentNullException(nameof(@this));

            IEnumerator enumerator = @this.GetEnumerator();
            try
            {
                // Stops after the second element, so this costs at most two reads.
                return enumerator.MoveNext() && !enumerator.MoveNext();
            }
            finally
            {
                (enumerator as IDisposable)?.Dispose();
            }
        }


        /// <summary>
        /// Gets whether or not the enumerable has only one item or is empty.
        /// </summary>
        public static bool IsSingleOrEmpty([NotNull] this IEnumerable @this)
        {
            if(@this == null)
                throw new ArgumentNullException(nameof(@this));

            IEnumerator enumerator = @this.GetEnumerator();
            try
            {
                // The second MoveNext runs only if a first element exists.
                return !enumerator.MoveNext() || !enumerator.MoveNext();
            }
            finally
            {
                (enumerator as IDisposable)?.Dispose();
            }
        }


        /// <summary>
        /// Attempts to efficiently compute the number of items in an enumerable.
        /// Returns 0 if this number is unknown.
        /// </summary>
        /// <param name="this">The enumerable to check.</param>
        /// <returns>The number of items in the enumerable if it is effeciently countable; otherwise 0.</returns>
        public static int TryGetCount([CanBeNull] this IEnumerable @this)
        {
            // Only non-generic ICollection counts are used; any other sequence gives 0 even when
            // it has items, so 0 does not mean empty.
            if(@this != null && @this is ICollection col)
                return col.Count;

            return 0;
        }


        /// <summary>
        /// Attempts to efficiently compute the number of items in an enumerable.
        /// Returns 0 if this number is unknown.
        /// </summary>
        /// <param name="this">The enumerable to check.</param>
        /// <returns>The number of items in the enumerable if it is effeciently countable; otherwise 0.</returns>
        public static int TryGetCount<T>([CanBeNull] this IEnumerable<T> @this)
        {
            if(@this != null)
            {
                // Checks the generic ICollection first, then falls back to the non-generic check.
                if(@this is ICollection<T> col)
                    return col.Count;

                return ((IEnumerable)@this).TryGetCount();
            }

            return 0;
        }


        /// <summary>Returns provided items as list. If items already list it will be returned as is.</summary>
        [ContractAnnotation("null => null; notnull => notnull")]
        public static IList<T> AsList<T>([CanBeNull] this IEnumerable<T> items)
        {
            // Returns the same instance when it is already a list, so changes through the result
            // affect the caller's list.
            if (items is IList<T> list)
                return list;

            return items?.ToList();
        }


        public static bool Contains([NotNull] this IEnumerable<string> @this, string value, StringComparison stringComparison)
        {
            if (@this == null)
                throw new ArgumentNullException(nameof(@this));

            foreach (string element in @this)
            {
                if (string.Equals(element, value, stringComparison))
                    return true;
            }

            return false;
        }
    }
}

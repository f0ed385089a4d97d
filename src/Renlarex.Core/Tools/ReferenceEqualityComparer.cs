using System.Collections.Generic;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Represents the standard implementation of a reference equality comparer.
    /// </summary>
    /// <typeparam name="T">The type of objects to compare.</typeparam>
    public class ReferenceEqualityComparer<T> : ReferenceEqualityComparer, IEqualityComparer<T>
    {
        /// <summary>
        /// One shared instance per T. The constructor is protected, so outside code uses Default or
        /// a subclass.
        /// </summary>
        [NotNull]
        private static readonly ReferenceEqualityComparer<T> DefaultInternal = new ReferenceEqualityComparer<T>();

        /// <summary>
        /// Gets the default <see cref="ReferenceEqualityComparer{T}"/> instance.
        /// </summary>
        [NotNull]
        public static new ReferenceEqualityComparer<T> Default
        {
            // Default hides the base class Default, so it returns the typed instance.
            get { return DefaultInternal; }
        }

        /// <summary>
        /// Creates the new instance of the <see cref="ReferenceEqualityComparer{T}"/> type.
        /// </summary>
        protected ReferenceEqualityComparer() { }

        /// <summary>
        /// Determines whether the specified objects are equal.
        /// </summary>
        /// <returns>
        ///   <b>true</b> if the specified objects are equal; otherwise, <b>false</b>.
        /// </returns>
        /// <param name="x">The first object of type <typeparamref name="T"/> to compare.</param>
        /// <param name="y">The second object of type <typeparamref name="T"/> to compare.</param>
        public bool Equals(T x, T y)
        {
            // The typed overloads delegate to the non-generic base, so both interfaces give the
            // same answers.
            return base.Equals(x, y);
        }

        /// <summary>
        /// Returns a hash code for the specified object.
        /// </summary>
        /// <returns>
        /// A hash code for the specified object.
        /// </returns>
        /// <param name="obj">The <see cref="T:System.Object"/> for which a hash code is to be returned.</param>
        public int GetHashCode(T obj)
        {
            return base.GetHashCode(obj);
        }
    }
}

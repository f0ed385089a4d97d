using System.Collections;
using System.Runtime.CompilerServices;
using JetBrains.Annotations;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Compares objects by reference only (net48 has no such comparer).
    /// </summary>
    public class ReferenceEqualityComparer : IEqualityComparer
    {
        [NotNull]
        private static readonly ReferenceEqualityComparer DefaultInternal = new ReferenceEqualityComparer();

        /// <summary>
        /// Gets the default <see cref="ReferenceEqualityComparer"/> instance.
        /// </summary>
        [NotNull]
        public static ReferenceEqualityComparer Default
        {
            get { return DefaultInternal; }
        }

        /// <summary>
        /// Creates the new instance of the <see cref="ReferenceEqualityComparer"/> type.
        /// </summary>
        protected ReferenceEqualityComparer() { }

        /// <summary>
        /// Determines whether the specified objects are the same instance.
        /// </summary>
        public new bool Equals(object x, object y)
        {
            return ReferenceEquals(x, y);
        }

        /// <summary>
        /// Returns the identity hash code of the specified object.
        /// </summary>
        public int GetHashCode(object obj)
        {
            return RuntimeHelpers.GetHashCode(obj);
        }
    }
}

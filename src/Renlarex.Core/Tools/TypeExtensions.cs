using System;
using System.Collections.Concurrent;
using System.Collections.Generic;


namespace Renlarex.Core.Tools
{
    /// <summary>
    /// InitOnly Cache for GetType.
    /// </summary>
    public static class TypeExtensions
    {
        /// <summary>
        /// Keys are assembly-qualified or plain type names as passed in; a null result from
        /// Type.GetType is cached too, so a name that failed once keeps returning null.
        /// </summary>
        private static readonly ConcurrentDictionary<string, Type> _types;

        static TypeExtensions()
        {
            _types = new ConcurrentDictionary<string, Type>();

            // Pre-seeds the two data container types so their lookups never reach Type.GetType;
            // any failure here leaves the cache empty instead of failing the type initializer.
            try {
                _types.TryAdd(typeof(Renlarex.Core.Data.DataContainer).AssemblyQualifiedName, typeof(Renlarex.Core.Data.DataContainer));
                _types.TryAdd(typeof(Renlarex.Core.Data.DataContainerSet).AssemblyQualifiedName, typeof(Renlarex.Core.Data.DataContainerSet));
            }
            catch (Exception) { }
        }

        internal static Type GetTypeFromCache(this string typeName)
        {
            Type outValue;
            if (_types.TryGetValue(typeName, out outValue)) {
                return outValue; ;
            }

            // Two threads may both miss and resolve the same name; TryAdd keeps whichever came
            // first and both return an equal Type.
            outValue = Type.GetType(typeName);
            _types.TryAdd(typeName, outValue);
            return outValue;
        }


        /// <summary>
        /// Query the type hierarchy if the potential descendant is the same class or a subclass of the provided potential base implicitly.
        /// </summary>
        /// <param name="potentialDescendant">The potential descendant.</param>
        /// <param name="potentialBase">The potential base class.</param>
        /// <returns>True if the type is either the base type or a subtype of that class.</returns>
        /// <remarks>This method checks if the potential descendant type is either the same type
        /// or a subclass of the provided potential base class type.</remarks>
        public static bool IsSameOrSubclassOf([JetBrains.Annotations.NotNull] this Type potentialDescendant, [JetBrains.Annotations.NotNull]Type potentialBase)
        {
            if (potentialDescendant == null) {
                throw new ArgumentNullException("potentialDescendant");
            }

            if (potentialBase == null) {
                throw new ArgumentNullException("potentialBase");
            }

            // Equality is checked first because IsSubclassOf returns false for the type itself.
            return potentialDescendant == potentialBase || potentialDescendant.IsSubclassOf(potentialBase);
        }
    }
}

/*
 * Looks up PropertyDescriptors by name in TypeDescriptor's view of a type. Both public methods
 * fetch the property collection and pass each name to the private overload. That overload raises
 * InvalidPropertyNameException when a name has no match, so a caller gets either a descriptor or
 * an exception, never null.
 */
using System;
using System.ComponentModel;
using Renlarex.Core.Properties;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     PropertyDescriptorHelper
    /// </summary>
    public static class PropertyDescriptorHelper
    {
        /// <summary>
        ///     PropertyDescriptor
        /// </summary>
        /// <param name="type">The type.</param>
        /// <param name="propertyName">Name of the property.</param>
        /// <returns></returns>
        public static PropertyDescriptor GetPropertyDescriptor(Type type, string propertyName)
        {
            // An empty string is rejected here too, with the same ArgumentNullException as a null
            // name.
            if (string.IsNullOrEmpty(propertyName))
                throw new ArgumentNullException("propertyName", Properties.Resources.PropertyNameNullOrEmptyException);
            var properties = TypeDescriptor.GetProperties(type);
            return GetPropertyDescriptor(properties, propertyName, type);
        }

        /// <summary>
        ///     PropertyDescriptor
        /// </summary>
        /// <param name="type">The type.</param>
        /// <returns></returns>
        public static PropertyDescriptor[] GetPropertyDescriptors(Type type, PredicatePropertyCollection clause)
        {
            if (clause == null)
                throw new ArgumentNullException("clause");
            // The result runs parallel to the clause, so descriptors[i] belongs to clause[i]. A
            // name that appears twice in the clause gives two entries for the same descriptor.
            var descriptors = new PropertyDescriptor[clause.Count];
            // The collection is fetched once, and every name in the loop is looked up against it.
            PropertyDescriptorCollection properties = TypeDescriptor.GetProperties(type);
            for (int i = 0, max = clause.Count; i < max; i++)
            {
                string propertyName = clause[i].Name;
                // An empty name in any entry throws at once, so no partial array is returned.
                if (string.IsNullOrEmpty(propertyName))
                    throw new NullReferenceException(Properties.Resources.PropertyNameNullOrEmptyException);
                descriptors[i] = GetPropertyDescriptor(properties, propertyName, type);
            }
            return descriptors;
        }

        /// <summary>
        ///     Gets the property descriptor.
        /// </summary>
        /// <param name="properties">The properties.</param>
        /// <param name="propertyName">Name of the property.</param>
        /// <param name="type">The type.</param>
        /// <returns></returns>
        static PropertyDescriptor GetPropertyDescriptor(PropertyDescriptorCollection properties, string propertyName,
            Type type)
        {
            // The second argument makes the match ignore case, so "name" finds a property called
            // "Name".
            PropertyDescriptor descriptor = properties.Find(propertyName, true);
            if (descriptor == null)
                throw new InvalidPropertyNameException(propertyName, type);
            return descriptor;
        }
    }
}

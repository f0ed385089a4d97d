using System;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    /// Names the item type of the collection a property or method gives, e.g. the entity item
    /// type of a related entity set.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Method, AllowMultiple = false, Inherited = true)]
    public sealed class TypeContainedAttribute : Attribute
    {
        public TypeContainedAttribute(Type type)
        {
            Type = type;
        }

        public Type Type { get; private set; }
    }
}

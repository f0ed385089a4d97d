using System;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    /// Names the item type a collection-valued property holds, e.g. the entity item type of a
    /// related entity set.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property, AllowMultiple = false, Inherited = true)]
    public sealed class TypeContainedAttribute : Attribute
    {
        public TypeContainedAttribute(Type type)
        {
            Type = type;
        }

        public Type Type { get; private set; }
    }
}

using System;

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    /// Marks a member of an entity that data binding does not show (such as the members of a
    /// container class that are reached through the entity's own properties).
    /// </summary>
    [AttributeUsage(AttributeTargets.Property | AttributeTargets.Field | AttributeTargets.Method | AttributeTargets.Class, AllowMultiple = false, Inherited = true)]
    public sealed class HiddenForDataBindingAttribute : Attribute
    {
    }
}

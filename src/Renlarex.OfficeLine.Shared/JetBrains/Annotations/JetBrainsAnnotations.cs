/*
 * Declares internal marker attributes for code analysis tools. Warning 1591 about missing XML doc
 * comments is turned off for these declarations and turned back on at the end.
 */
#pragma warning disable 1591

namespace JetBrains.Annotations
{
    using System;

    [AttributeUsage(AttributeTargets.Parameter)]
    internal sealed class InvokerParameterNameAttribute : Attribute { }

    [AttributeUsage(AttributeTargets.All)]
    internal sealed class LocalizationRequiredAttribute : Attribute
    {
        /// <summary>
        /// The parameterless form sets Required to true.
        /// </summary>
        public LocalizationRequiredAttribute() : this(true) { }
        public LocalizationRequiredAttribute(bool @required)
        {
            Required = @required;
        }
        public bool Required { get; private set; }
    }

    [AttributeUsage(AttributeTargets.Class | AttributeTargets.Struct | AttributeTargets.Interface)]
    internal sealed class CannotApplyEqualityOperatorAttribute : Attribute { }
}

#pragma warning restore 1591

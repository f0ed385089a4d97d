#region

using System;
using System.ComponentModel;
using Renlarex.Core.Tools;

#endregion

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     Austauschbare Beschreibung, welches in Assemblies eingesetzt werden kann.
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public sealed class LocalizableDescriptionAttribute : DescriptionAttribute
    {
        private readonly Type _decoratedType;
        private bool _replaced;

        /// <summary>
        ///     Initializes a new instance of the <see cref="LocalizableDescriptionAttribute" /> class.
        /// </summary>
        /// <param name="decoratedType">The type where the attribute is declared.</param>
        /// <param name="description">The description.</param>
        public LocalizableDescriptionAttribute(Type decoratedType, string description)
            : base(description)
        {
            _decoratedType = decoratedType;
        }

        /// <summary>
        ///     Override Description to return our additional attribute value
        /// </summary>
        public override string Description
        {
            get
            {
                if (!_replaced)
                {
                    // The flag is set before the lookup, so a throwing lookup is not retried.
                    // Description then keeps the constructor text.
                    _replaced = true;
                    // base.Description still holds the constructor text here and is used as the
                    // resource key.
                    DescriptionValue = ResourceHelper.GetResourceString(_decoratedType, base.Description);
                }
                return DescriptionValue;
            }
        }
    }
}

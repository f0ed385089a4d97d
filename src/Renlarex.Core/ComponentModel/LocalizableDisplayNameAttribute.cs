#region

using System;
using System.ComponentModel;
using System.Threading;
using Renlarex.Core.Tools;

#endregion

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     Austauschbares DisplayName Attribut, welches in Assemblies eingesetzt werden kann.
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public class LocalizableDisplayNameAttribute : DisplayNameAttribute
    {
        private readonly Type _decoratedType;
        private bool _replaced;

        /// <summary>
        ///     Initializes a new instance of the <see cref="LocalizableDisplayNameAttribute" /> class.
        /// </summary>
        /// <param name="decoratedType">The type where the attribute is declared.</param>
        /// <param name="description">The description.</param>
        public LocalizableDisplayNameAttribute(Type decoratedType, string description)
            : base(description)
        {
            _decoratedType = decoratedType;
        }

        /// <summary>
        ///     Override DisplayName to return our additional attribute value
        /// </summary>
        public override string DisplayName
        {
            get
            {
                // The resource lookup runs once per attribute instance. The key is the text passed
                // to the constructor.
                if (!_replaced)
                {
                    try
                    {
                        // base.DisplayName still returns the constructor text here, because
                        // DisplayNameValue has not been replaced yet.
                        DisplayNameValue = ResourceHelper.GetResourceString(_decoratedType, base.DisplayName);
                    }
                    finally
                    {
                        // The flag is set in finally, so a failing lookup is not retried. The
                        // barrier orders the write of DisplayNameValue before the flag for other
                        // threads.
                        Thread.MemoryBarrier();
                        _replaced = true;
                    }
                }
                return DisplayNameValue;
            }
        }
    }
}

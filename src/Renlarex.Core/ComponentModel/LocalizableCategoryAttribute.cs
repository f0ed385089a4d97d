#region

using System;
using System.ComponentModel;
using Renlarex.Core.Tools;

#endregion

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     Austauschbare Kategorie, welches in Assemblies eingesetzt werden kann.
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    public sealed class LocalizableCategoryAttribute : CategoryAttribute
    {
        private readonly Type _decoratedType;

        /// <summary>
        ///     Initializes a new instance of the <see cref="LocalizableCategoryAttribute" /> class.
        /// </summary>
        /// <param name="decoratedType">The type where the attribute is declared.</param>
        /// <param name="category">The category name.</param>
        public LocalizableCategoryAttribute(Type decoratedType, string category)
            : base(category)
        {
            // The decorated type locates the resources used to translate the category.
            _decoratedType = decoratedType;
        }

        /// <summary>
        /// Looks up the localized name of a given category.
        /// </summary>
        /// <param name="value">The ID of the category to look up.</param>
        /// <returns>
        /// The localized name of the category, or a null reference (Nothing in Visual Basic) if a localized name does not exist.
        /// </returns>
        protected override string GetLocalizedString(string value)
        {
            // CategoryAttribute calls this when Category is first read. A null result keeps the
            // constructor text.
            return ResourceHelper.GetResourceString(_decoratedType, value);
        }
    }
}

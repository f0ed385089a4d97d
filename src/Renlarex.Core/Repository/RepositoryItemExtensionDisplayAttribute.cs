using System;
using System.ComponentModel;

namespace Renlarex.Core.Repository
{
    /// <summary>
    /// Attribute that takes the display name of the property from the repository extension service.
    /// </summary>
    [AttributeUsage(AttributeTargets.Property)]
    public sealed class RepositoryItemExtensionDisplayAttribute : DisplayNameAttribute
    {
        /// <summary>
        /// Returns display name.
        /// </summary>
        public override String DisplayName
        {
            // Read on every access, so the shown name follows the current extension service.
            get { return RepositoryServiceLocator.GetService<RepositoryExtensionService>().ExtensionDisplayName; }
        }
    }
}

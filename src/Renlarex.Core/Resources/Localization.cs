using System;
using System.Globalization;

namespace Renlarex.Core.Resources
{
    /// <summary>
    /// Utility class providing functionality for programmatic localization.
    /// </summary>
    public static class Localization
    {
        /// <summary>
        /// Gets or sets a value indicating whether to use a NLS file resource or a .NET resource.
        /// </summary>
        /// <remarks>
        /// If true, the localization format uses a NLS resource file, otherwise uses the specified .NET resource.
        /// NLS files should be located in   [Path where main assembly is located]\NLS\[main assembly file name without extension].
        /// You must always specify a .net resource manager fallback as parameter to <see cref="System.Windows.Forms.Form"/>.
        /// Instances or <see cref="System.Resources.ResourceManager"/> instances.
        /// </remarks>
        public static bool UseNlsResource { get; set; }

        /// <summary>
        /// Path to the NLS files.  Example: [Path where main assembly is located]\NLS\[main assembly file name without extension].
        /// </summary>
        public static string NlsPath { get; set; }

        /// <summary>
        /// Explicitly specified user request laquage identifier. Set this property to custom values where it makes sense.
        /// </summary>
        public static string RequestedLanguage { get; set; }

        /// <summary>
        /// Explicitply specified user request culture. Set this property to custom values where it makes sense.
        /// This property overrides the desired state.
        /// </summary>
        public static CultureInfo RequestedCulture { get; set; }

        /// <summary>
        /// Convenient function to retest whether a certain language is used.
        /// </summary>
        /// <param name="language"></param>
        public static bool IsInitialized(string language)
        {
            // The comparison ignores case. Two nulls compare equal, so IsInitialized(null) is true
            // while RequestedLanguage is unset.
            return string.Equals(language, RequestedLanguage, StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Sets NLS properties.
        /// </summary>
        /// <param name="useNlsResource">Whether to use NLS settings.</param>
        /// <param name="nlsPath">Path to the NLS resources. Leave this property empty for default path (base path of application).</param>
        public static void SetNlsProperties(bool useNlsResource, string nlsPath)
        {
            // This overload leaves RequestedLanguage and RequestedCulture unchanged.
            UseNlsResource = useNlsResource;
            // ResourceManagerFactory returns the default .NET manager whenever this path is null
            // or empty, even when UseNlsResource is true.
            NlsPath = nlsPath;
        }

        /// <summary>
        /// Sets NLS proeprties.
        /// </summary>
        /// <param name="useNlsResource">Whether to use NLS settings.</param>
        /// <param name="nlsPath">Path to the NLS resources. Leave this property empty for default path (base path of application).</param>
        /// <param name="language">Explicitly specified language. Set this property to custom values where it makes sense.</param>
        /// <param name="culture">Explicitply specified culture.Set this property to custom values where it makes sense.</param>
        public static void SetNlsProperties(bool useNlsResource, string nlsPath, string language, CultureInfo culture)
        {
            UseNlsResource = useNlsResource;
            NlsPath = nlsPath;
            RequestedLanguage = language;
            // A null culture lets resource lookups use the culture passed to them. These settings
            // should be in place before the first lookup, because the resource caches keep
            // decisions that were made earlier.
            RequestedCulture = culture;
        }
    }
}

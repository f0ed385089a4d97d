using System;
using System.Globalization;
using System.Resources;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// The texts of the report viewer, designer bridge and report runner, by key, in the language
    /// of the current UI culture (Properties\ReportingLocalization.resx). A key without a text
    /// gives the key itself, so a missing text shows instead of failing.
    /// </summary>
    public static class ReportingLocalizationManager
    {
        private static ResourceManager _resourceManager;
        private static CultureInfo _culture;

        private static ResourceManager ResourceManager
        {
            get
            {
                if (_resourceManager == null)
                    _resourceManager = new ResourceManager("Renlarex.Shared.ReportViewerControl.Properties.ReportingLocalization", typeof(ReportingLocalizationManager).Assembly);
                return _resourceManager;
            }
        }

        /// <summary>
        /// Takes the current UI culture as the language of the texts from now on.
        /// </summary>
        public static void Load()
        {
            _culture = CultureInfo.CurrentUICulture;
        }

        /// <summary>
        /// The text of the key, with the arguments put into its {0}, {1}... places.
        /// </summary>
        public static string Get(string key, params object[] args)
        {
            var text = ResourceManager.GetString(key, _culture) ?? key;
            return args == null || args.Length == 0 ? text : string.Format(CultureInfo.CurrentCulture, text, args);
        }
    }
}

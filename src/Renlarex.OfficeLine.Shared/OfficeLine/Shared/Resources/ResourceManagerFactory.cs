/*
 * Picks, per culture, either the manager for embedded resources or the NlsResourceManager, and
 * caches that choice in a dictionary keyed by CultureInfo. The NLS manager is chosen only when the
 * culture's .NLS file exists under CommonSettings.PathLanguage and LicenseInfo accepts its
 * language id. Otherwise the default manager is used. Neutral "de" is pre-seeded with the default
 * manager.
 */
using System.Collections.Generic;
using System.Globalization;
using System.Resources;
using System.Threading;
using static Renlarex.Licensing.OfficeLine.LicenseService;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Shared.Resources
{
    public class ResourceManagerFactory
    {
        private readonly NlsResourceManager _nlsResourceManager;
        private readonly ResourceManager _defaultResourceManager;
        private readonly Dictionary<CultureInfo, ResourceManager> _resourceManagers = new Dictionary<CultureInfo, ResourceManager>();

        public ResourceManagerFactory(string baseName, System.Reflection.Assembly assembly)
        {
            _nlsResourceManager = new NlsResourceManager(CommonSettings.PathLanguage, assembly);
            _defaultResourceManager = new ResourceManager(baseName, assembly);
            // This entry matches only the neutral "de" culture. de-DE is a different key, so it
            // goes through the file and license check with an empty language id, which means the
            // file "Foo.NLS" in the example above.
            _resourceManagers.Add(new CultureInfo("de"), _defaultResourceManager);
        }

        public ResourceManager GetResourceManager(CultureInfo culture)
        {
            if (_nlsResourceManager == null)
            {
                // NLS nicht verwendet -> default zurückgeben
                return _defaultResourceManager;
            }

            if (culture == null)
                culture = Thread.CurrentThread.CurrentCulture;

            // The decision is made once per culture and then reused. A file added or removed later
            // does not change a culture already cached.
            if (!_resourceManagers.ContainsKey(culture))
            {
                //International: neuen Resource Manager für nicht bekannte Sprachen anlegen

                if (Renlarex.OfficeLine.Shared.Resources.NlsResourceManager.NlsFileExists(_nlsResourceManager.NlsPath, _nlsResourceManager.ResourceAssembly, culture) && LicenseInfo.ValidateUserLanguageForExistingLicense(Renlarex.OfficeLine.Shared.Resources.NlsResourceManager.NlsLanguageId(culture)))
                    _resourceManagers.Add(culture, _nlsResourceManager);
                else
                    _resourceManagers.Add(culture, _defaultResourceManager);
            }
            return _resourceManagers[culture];
        }

        public ResourceManager NlsResourceManager
        {
            get { return _nlsResourceManager; }
        }

        public ResourceManager DefaultResourceManager
        {
            get { return _defaultResourceManager; }
        }
    }
}

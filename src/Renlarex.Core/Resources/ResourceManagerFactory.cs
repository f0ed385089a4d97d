using System;
using System.Collections.Concurrent;
using System.Globalization;
using System.Reflection;
using System.Resources;
using System.Threading;

namespace Renlarex.Core.Resources
{
    /// <summary>
    /// Resource manager factory.
    /// </summary>
    public class ResourceManagerFactory
    {
        /// <summary>
        /// Created on the first request made with NLS active, then reused even if
        /// Localization.NlsPath changes later.
        /// </summary>
        private NlsResourceManager _nlsResourceManager;
        private readonly ResourceManager _defaultResourceManager;
        private readonly Func<NlsResourceManager> _nlsResourceManagerFactory;
        /// <summary>
        /// Holds one choice per culture. Entries are never replaced, so whether a culture gets the
        /// NLS manager or the default one is fixed at its first request.
        /// </summary>
        private readonly ConcurrentDictionary<CultureInfo, ResourceManager> _resourceManagers = new ConcurrentDictionary<CultureInfo, ResourceManager>();

        /// <summary>
        /// Initializes a new instance of the <see cref="ResourceManagerFactory"/> class.
        /// </summary>
        /// <param name="baseName"></param>
        /// <param name="assembly"></param>
        public ResourceManagerFactory(string baseName, Assembly assembly)
        {
            _nlsResourceManagerFactory = () => new NlsResourceManager(Localization.NlsPath, assembly);
            _defaultResourceManager = new ResourceManager(baseName, assembly);
            // The neutral culture "de" is seeded with the default manager, so it never uses an NLS
            // file. "de-DE" is a separate key and is not affected.
            _resourceManagers.GetOrAdd(new CultureInfo("de"), culture => _defaultResourceManager);
        }
        
        /// <summary>
        /// Gets the resource manager for certain culture.
        /// </summary>
        /// <param name="culture">The culture to query.</param>
        /// <returns>An instance of <see cref="ResourceManager" />.</returns>
        public ResourceManager GetResourceManager(CultureInfo culture)
        {
            // With NLS off, or with an empty NLS path, the culture is ignored and the cache is not
            // touched.
            if (Localization.UseNlsResource && !string.IsNullOrEmpty(Localization.NlsPath))
            {
                if (_nlsResourceManager == null)
                    _nlsResourceManager = _nlsResourceManagerFactory();

                // Localization.RequestedCulture overrides the culture argument.
                if (Localization.RequestedCulture != null)
                    culture = Localization.RequestedCulture;
            }
            else
            {
                return _defaultResourceManager;
            }

            if (culture == null)
                culture = Thread.CurrentThread.CurrentCulture;

            // The existence of the file is checked only once per culture. A file that appears
            // later is not picked up.
            return _resourceManagers.GetOrAdd(culture, cultureInfo =>
                                                       {
                                                           if (!Resources.NlsResourceManager.NlsFileExists(_nlsResourceManager.NlsPath, _nlsResourceManager.ResourceAssembly, culture))
                                                               return _defaultResourceManager;

                                                           // One NLS manager serves all cultures and picks the
                                                           // file for each culture at lookup time.
                                                           return _nlsResourceManager;
                                                       });
        }


        /// <summary>
        /// Resource Managger that fetches strings from a NLS Resource File. It requires the thread to run in the appropriate
        /// culture.
        /// </summary>
        public ResourceManager NlsResourceManager
        {
            get { return _nlsResourceManager; }
        }

        /// <summary>
        /// Resource Managger that fetches strings from a NET Resources File.
        /// </summary>
        public ResourceManager DefaultResourceManager
        {
            get { return _defaultResourceManager; }
        }
    }
}

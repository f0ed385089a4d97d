/*
 * Derives a cache name per application, database, mandant and user, and creates a ResourceStore
 * under that name. LoadAsync checks the context and returns a new, empty store named by
 * GetFileName.
 */
using System;
using System.IO;
using System.Linq;
using System.Security.Principal;
using System.Threading.Tasks;
using System.Security.AccessControl;

using Renlarex.Core.Data;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common;
using System.Runtime.CompilerServices;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal class ResourceStoreAdapter {
        private const string LocalCachePath = @"Fabrikam\Renlarex.Shared.ControlCenter.SDataClient\MetadataCache\";
        /// <summary>
        /// Places fileName under the user's local application data folder, inside the fixed
        /// relative cache path.
        /// </summary>
        private static string GetPath(string fileName) {
            var localAppData = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData);
            return Path.Combine(localAppData, LocalCachePath, fileName);
        }
        /// <summary>
        /// A null DatabaseName or MandantId joins as empty text. Without a current user, the
        /// Windows account name is used, and an empty application id becomes "X". The hash is
        /// appended as a signed integer, so for an id "App" and a hash of -42 the name is "App-42".
        /// </summary>
        private static string GetFileName(ApplicationContext context) {
            if (context == null) throw new ArgumentNullException("context");
            var domain = context.CurrentUser;
            var appid = context.ApplicationId;
            var checksum = string.Join(";", new object[] {context.DatabaseName, context.MandantId});
            if (string.IsNullOrEmpty(domain))
                domain = WindowsIdentity.GetCurrent().Name;
            if (string.IsNullOrEmpty(appid))
                appid = "X";
            return appid + string.Join(";", new string[] { checksum, domain }).GetHashCode();
        }

        public async static Task<ResourceStore> LoadAsync(ApplicationContext context) {
            if (context == null) throw new ArgumentNullException("context");
            var file = GetFileName(context);
            var store = new ResourceStore(file);

            return store;
        }
        public static bool Save(ResourceStore store) {            
            return true;
        }
    }
}

/*
 * Builds and opens a device for an application database, then exposes that database's entity
 * factories. Create checks its inputs, may retarget the database name, constructs the device and
 * opens it with the given credentials. Entities builds its factory set lazily on the device
 * itself.
 */
using System;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Application;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.OfficeLine.Data.Devices
{
    /// <summary>
    /// Represents an application device user.  This should be used internally rather then external usage.
    /// </summary>
    public partial class ApplicationDevice : GenericDevice
    {

        public static ApplicationDevice Create(DataSourceSettings dataSourceSettings, ApplicationToken applicationToken
            , DataConnectionSettings connectionSettings
            , NamePasswordCredential credentials, IClientCallback clientCallback, DeviceBehavior options)
        {
            // The token is checked before the settings, so when both are null the exception names
            // applicationToken.
            if (null == applicationToken)
            {
                throw new ArgumentNullException("applicationToken");
            }
            if (null == dataSourceSettings)
            {
                throw new ArgumentNullException("dataSourceSettings");
            }
            // The database name is replaced only when a client callback is supplied. The change is
            // written into the caller's own settings object, so it remains after Create returns.
            if (null != clientCallback)
            {
                dataSourceSettings.DatabaseName = ConfigurationService.GetApplicationDatabaseFullPath(applicationToken, 
                    ConfigurationService.GetCustomApplicationDatabaseName(clientCallback));
            }
            ApplicationDevice device = new ApplicationDevice(dataSourceSettings, connectionSettings, options);
            // A failed Open yields null instead of an exception, so callers must test the result.
            // The unopened device is simply dropped.
            if (device.Open(credentials))
            {
                return device;
            }
            return null;
        }

        #region ctor
        public ApplicationDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, DeviceBehavior options)
            : base(dataSourceSettings, connectionSettings, options)
        {
        }
        #endregion


        public override string FriendlyName
        {
            get
            {
                return "App";
            }
        }

        public ApplicationEntityFactories Entities
        {
            get
            {
                // The factories are built on first access and the same instance is returned
                // afterwards. This check takes no lock.
                if (null == _entities)
                {
                    CachingEntityTableInfoProvider provider = new CachingEntityTableInfoProvider(ApplicationEntityTableInfo.Instance);
                    // The adapter ties this device to the caching table-info provider. Every
                    // factory then works through this device's connection.
                    EntityDeviceAdapter adapter = new EntityDeviceAdapter(this, provider);

                    _entities = new ApplicationEntityFactories(adapter);
                }
                return _entities;
            }
        }
    }
}

/*
 * Opens an application data device. Create checks the token and data source settings, may point
 * the database name at a path built from the client callback, then builds the device and opens it
 * with the given credentials. Entities builds the entity factories on first read, over an adapter
 * bound to this device, and returns the same instance afterwards.
 */
using System;

using Renlarex.Core.Tools;

using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Application;
using Renlarex.Settings.OfficeLine;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Data.Devices
{
  /// <summary>
  /// Represents an application device user.  This should be used internally rather then external usage.
  /// </summary>
  public partial class ApplicationDevice : GenericDevice
  {
    private ApplicationEntityFactories _entities;

    public static ApplicationDevice Create(DataSourceSettings dataSourceSettings, ApplicationToken applicationToken, DataConnectionSettings connectionSettings, NamePasswordCredential credentials, IClientCallback clientCallback, DeviceBehavior options)
    {
      if (applicationToken == null)
        throw new ArgumentNullException(nameof(applicationToken));
      if (dataSourceSettings == null)
        throw new ArgumentNullException(nameof(dataSourceSettings));
      // With no client callback, the database name already in dataSourceSettings stays as it is;
      // otherwise the caller's settings object is changed in place.
      if (clientCallback != null)
        dataSourceSettings.DatabaseName = ConfigurationService.GetApplicationDatabaseFullPath(applicationToken, ConfigurationService.GetCustomApplicationDatabaseName(clientCallback));
      var dev = new ApplicationDevice(dataSourceSettings, connectionSettings, options);
      // A failed Open yields null rather than an exception, so callers must check the result.
      if (dev.Open(credentials))
        return dev;
      else
        return null;
    }

    public ApplicationDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, DeviceBehavior options)
      : base(dataSourceSettings, connectionSettings, options)
    {

    }

    public override string FriendlyName => "App";
    /// <summary>
    /// Access the entity collections.
    /// </summary>
    public ApplicationEntityFactories Entities
    {
      get
      {
        if (_entities == null)
        {
          var provider = new CachingEntityTableInfoProvider(ApplicationEntityTableInfo.Instance);
          var adapter = new EntityDeviceAdapter(this, provider);
          _entities = new ApplicationEntityFactories(adapter);
        }
        return _entities;
      }
    }




  }
}

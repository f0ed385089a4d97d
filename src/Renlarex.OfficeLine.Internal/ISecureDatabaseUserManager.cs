namespace Renlarex.OfficeLine.Internal
{
  using System;
  using Renlarex.Core.Tools;
  using Renlarex.OfficeLine.Data;
  using Renlarex.OfficeLine.Data.Configuration;

  /// <summary>
  /// The database credentials of a data source: the global account, the admin, the internal user of a
  /// login and the default user. SecureDatabaseUserManagerRegistry serves them on premise,
  /// SecureDatabaseUserManagerProxy in the online edition (SOOE).
  /// </summary>
  public interface ISecureDatabaseUserManager : IDisposable
  {
    NamePasswordCredential HandleGlobalDeviceCredential(NamePasswordCredential credential, string databaseName);

    NamePasswordCredential GetInternalUserCredential(IGenericDevice device, NamePasswordCredential sourceCredential);

    NamePasswordCredential GetMainDeviceAdminCredential(IDataSourceSettings sourceConfiguration);

    NamePasswordCredential GetMainDeviceAdminCredential(IGenericConnection currentConnection);

    NamePasswordCredential GetDatabaseUserCredential(string userName, string databaseName);

    NamePasswordCredential GetDefaultUserCredential(string datasourceName);

    bool TryCreateDefaultUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice);

    bool DropDefaultUser(IGenericDevice device, Func<IGenericDevice> getElevatedDevice);

    void ResetCache();
  }
}

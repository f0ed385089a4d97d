using System;
using System.Globalization;
using System.Runtime.CompilerServices;
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Internal;
using Renlarex.OfficeLine.Shared;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.Devices
{
  /// <summary>
  /// Logische Datei-Abstraktion für Datenzugriffe der Datenbank für die Haupttabellen und andere Datei-Abstraktionen.
  /// </summary>
  public class MainDevice : GenericDevice, ITanProvider
  {
    private static readonly ILogger _logger = LogManager.GetLogger();

    private Renlarex.OfficeLine.Data.Entities.Main.MainEntityFactories _entities;

    private MainUserDefinedFieldsProvider _userDefinedFieldsProvider;

    private MainUserDefinedFieldLengthProvider _userDefinedFieldLengthProvider;

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceSettings">Ausgangskonfiguration via <see cref="T:Renlarex.OfficeLine.Data.Configuration.DataSourceSettings"/>.</param>
    /// <param name="connectionSettings">Die Verbindungseinstellungen für den <see cref="T:Renlarex.OfficeLine.Data.Connection"/> Verbindungsaufbau.</param>
    public MainDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings) : this(dataSourceSettings, connectionSettings, DeviceBehavior.Default)
    {
    }

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceSettings">Ausgangskonfiguration via <see cref="T:Renlarex.OfficeLine.Data.Configuration.DataSourceSettings"/>.</param>
    /// <param name="connectionSettings">Die Verbindungseinstellungen für den <see cref="T:Renlarex.OfficeLine.Data.Connection"/> Verbindungsaufbau.</param>
    /// <param name="options">Optionen für die Geräte-Steuerung Default, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.ValidateToken"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.PrepareMandants"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.UseInternalUser"/></param>
    /// <remarks>Der <paramref name="dataSourceSettings"/> Parameter kann auch NULL-Wert annehmen. 
    /// In diesem Fall müssen die Datenbankeinstellungen per <see cref="M:Renlarex.OfficeLine.Data.Connection.SetDataSource(Renlarex.OfficeLine.Data.Configuration.DataSourceSettings)"/> nachträglich zugewiesen werden.
    ///</remarks>
    public MainDevice(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, DeviceBehavior options) : base(dataSourceSettings, connectionSettings, options)
    {
    }

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceSettings">Ausgangskonfiguration via <see cref="T:Renlarex.OfficeLine.Data.Configuration.DataSourceSettings"/>.</param>
    /// <param name="connectionSettings">Die Verbindungseinstellungen für den <see cref="T:Renlarex.OfficeLine.Data.Connection"/> Verbindungsaufbau.</param>
    /// <param name="credentials">Zugangsinformationen.</param>
    /// <param name="clientCallback">Rückruf-Interface zu dem Programm selbst.</param>
    /// <param name="options">Optionen für die Geräte-Steuerung Default, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.ValidateToken"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.PrepareMandants"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.UseInternalUser"/>.</param>
    /// <param name="linkedTablesList"></param>
    /// <returns>Eine <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Instanz.</returns>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Ungültiger Anmeldename oder ungültiges Kennwort.</exception>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Die Datenbank ist nicht kompatibel.</exception>
    public static MainDevice Create(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, NamePasswordCredential credentials, IClientCallback clientCallback, DeviceBehavior options, String linkedTablesList)
    {
      if (dataSourceSettings == null)
        throw MainDeviceExceptionManager.ArgumentNull("dataSourceSettings");

      var device = new MainDevice(dataSourceSettings, connectionSettings, options)
      {
        LinkedTablesList = linkedTablesList
      };
      device.Connect(credentials, clientCallback);

      return device;
    }

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceSettings">Ausgangskonfiguration via <see cref="T:Renlarex.OfficeLine.Data.Configuration.DataSourceSettings"/>.</param>
    /// <param name="connectionSettings">Die Verbindungseinstellungen für den <see cref="T:Renlarex.OfficeLine.Data.Connection"/> Verbindungsaufbau.</param>
    /// <param name="credentials">Zugangsinformationen.</param>
    /// <param name="clientCallback">Rückruf-Interface zu dem Programm selbst.</param>
    /// <param name="options">Optionen für die Geräte-Steuerung Default, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.ValidateToken"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.PrepareMandants"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.UseInternalUser"/>.</param>
    /// <returns>Eine <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Instanz.</returns>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Ungültiger Anmeldename oder ungültiges Kennwort.</exception>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Die Datenbank ist nicht kompatibel.</exception>
    public static MainDevice Create(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, NamePasswordCredential credentials, IClientCallback clientCallback, DeviceBehavior options)
    {
      return Create(dataSourceSettings, connectionSettings, credentials, clientCallback, options, "");
    }

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceSettings">Ausgangskonfiguration via <see cref="T:Renlarex.OfficeLine.Data.Configuration.DataSourceSettings"/>.</param>
    /// <param name="connectionSettings">Die Verbindungseinstellungen für den <see cref="T:Renlarex.OfficeLine.Data.Connection"/> Verbindungsaufbau.</param>
    /// <param name="credentials">Zugangsinformationen.</param>
    /// <param name="clientCallback">Rückruf-Interface zu dem Programm selbst.</param>
    /// <returns>Eine <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Instanz.</returns>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Ungültiger Anmeldename oder ungültiges Kennwort.</exception>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Die Datenbank ist nicht kompatibel.</exception>
    public static MainDevice Create(DataSourceSettings dataSourceSettings, DataConnectionSettings connectionSettings, NamePasswordCredential credentials, IClientCallback clientCallback)
    {
      return Create(dataSourceSettings, connectionSettings, credentials, clientCallback, DeviceBehavior.Default);
    }

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceName">Name der Datenquelle.</param>
    /// <param name="credentials">Zugangsinformationen (Username und Passwort).</param>
    /// <param name="options">Optionen für die Geräte-Steuerung Default, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.ValidateToken"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.PrepareMandants"/>, <see cref="F:Renlarex.OfficeLine.Data.Devices.DeviceBehavior.UseInternalUser"/>.</param>
    /// <returns>Eine <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Instanz.</returns>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Ungültiger Anmeldename oder ungültiges Kennwort.</exception>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Die Datenbank ist nicht kompatibel.</exception>
    public static MainDevice Create(string dataSourceName, NamePasswordCredential credentials, DeviceBehavior options)
    {
      if (string.IsNullOrEmpty(dataSourceName))
        throw MainDeviceExceptionManager.ArgumentNull("dataSourceName");

      var dataSourceSettings = GetDataSourceSettings(dataSourceName);
      var connectionSettings = DataConfigProvider.GetConnectionSettings();

      return Create(dataSourceSettings, connectionSettings, credentials, null, options);
    }

    /// <summary>
    /// Erzeugt eine neue Instanz der <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Klasse.
    /// </summary>
    /// <param name="dataSourceName">Name der Datenquelle.</param>
    /// <param name="credentials">Zugangsinformationen (Username und Passwort).</param>
    /// <returns>Eine <see cref="T:Renlarex.OfficeLine.Data.Devices.MainDevice"/> Instanz.</returns>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Ungültiger Anmeldename oder ungültiges Kennwort.</exception>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Die Datenbank ist nicht kompatibel.</exception>
    public static MainDevice Create(string dataSourceName, NamePasswordCredential credentials)
    {
      return Create(dataSourceName, credentials, DeviceBehavior.Default);
    }
    
    /// <summary>
    /// Gibt die Datenbankeinstellungen zu dem von dem Benutzer ausgewählten dataSourceName zurück.
    /// </summary>
    /// <param name="dataSourceName">Der von dem User ausgewähle Datenquellenname, gegen den gearbeitet werden soll.</param>
    /// <returns>Datenbankeinstellungen.</returns>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Wird geworfen, wenn keine Datenquelleneinstellungen ermittelt werden konnten.</exception>
    public static DataSourceSettings GetDataSourceSettings(string dataSourceName)
    {
      // If the name is unknown, the settings are reloaded once before looking it up again. A
      // second miss throws.
      if (DataConfigProvider.GetPublicDataSourceSettings(dataSourceName) == null)
        DataConfigProvider.GetPublicDataSourcesSettingsManager.Load(
          DataConfigProvider.GetPublicDataSourcesSettingsManager.ApplicationToken);

      var dataSourceSettings = DataConfigProvider.GetPublicDataSourceSettings(dataSourceName);
      if (dataSourceSettings == null)
        throw MainDeviceExceptionManager.DatabaseOpenMissingSettings(dataSourceName);

      return dataSourceSettings;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void SetUserPassword(string dataSourceName, string userId, string oldPassword, string newPassword)
    {
      var connectionSettings = DataConfigProvider.GetConnectionSettings();
      if(connectionSettings == null)
        throw new OfficeLineException("Fehler beim Ermitteln der Verbindungseinstellungen.");

      var sourceSettings = DataConfigProvider.GetPublicDataSourceSettings(dataSourceName);
      if(sourceSettings == null)
        throw new OfficeLineException("Fehler beim Ermitteln der Datenbankeinstellungen.");

      using (var device = new GenericDevice(sourceSettings, connectionSettings, default(DeviceBehavior)))
      {
        // Opening with the old password also checks it. Open throws if the login fails.
        device.Open(new NamePasswordCredential(userId, oldPassword));

        // AzureSQL spezifische Behandlung:
        // Passwort ändern nur gegen die Master DB mit der Admin-Credential ausführen:
        if (sourceSettings.ServerType == DataServerType.AzureSQL)
        {
          // On AzureSQL the admin credential is fetched while the user connection is still open,
          // because the lookup uses that connection. Only then is the device reopened as admin.
          var credential = Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential((IGenericConnection) device.ConnectionAdoNet);
        
          device.Close();

          device.Open(credential);
        }

        if (device.IsConnected)
        {
          // Password Policy ?
          if (IsPasswordPolicyActive(userId, device))
          {
            string result;
            if (!PasswordPolicy.Current.CheckPassword(newPassword, out result))
            {
              throw new OfficeLineException(result);
            }
          }

          var state = device.DataMethodsProvider.TrySqlSetPassword(userId, oldPassword, newPassword);
          // A failed password change rethrows the exception recorded in the state.
          if (!state.IsSucceeded)
            throw state.ExceptionOccurred;
        }
      }
    }

    private static bool IsPasswordPolicyActive(string userId, GenericDevice device)
    {
      // The user name is embedded as a SQL string literal through ToSqlString.
      return device.Lookup.GetBoolean("UsePasswordPolicy", "USysSecurityUser", "UserName=" + SqlStrings.ToSqlString(userId));
    }

    /// <summary>
    /// Versucht ein Passwort zu setzen.
    /// </summary>
    /// <param name="dataSourceName">Name der Datenquelle.</param>
    /// <param name="userId">User-ID.</param>
    /// <param name="oldPassword">Altes Passwort.</param>
    /// <param name="newPassword">Neues Passwort.</param>
    /// <returns>Liefert <c>true</c> zurück, wenn das Passwort gesetzt werden konnte, andernfalls <c>false</c>.</returns>
    public static bool TrySetUserPassword(string dataSourceName, string userId, string oldPassword, string newPassword)
    {
      try
      {
        SetUserPassword(dataSourceName, userId, oldPassword, newPassword);
        return true;
      }
      catch
      {
        // Any exception, including a policy rejection or a wrong old password, becomes false, and
        // the reason is lost.
        return false;
      }
    }

    /// <summary>
    /// Rechnet den Datenbank Usernamen für einen uns bekannten Windows Accounts um und liefert diesen zurück.
    /// </summary>
    /// <param name="userName">Der Windows Username (z.B. domäne\user).</param>
    /// <returns>Datenbank-user.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetInternalUserName(string userName)
    {
      if (string.IsNullOrEmpty(userName)) throw new ArgumentNullException("userName");

      return Protection.GetInternalUserName(userName);
    }

    /// <summary>
    /// Versucht die E-Mail an einer Datenquelle zu authentifizieren.
    /// </summary>
    /// <param name="dataSourceName">Name der Datenquelle.</param>
    /// <param name="eMail">E-Mail des Benutzers.</param>
    /// <param name="name">Name des Sachbearbeiters.</param>
    /// <returns><c>true</c> wenn die E-Mail erfolgreich an der Datenquelle anmeldet werden konnte, sonst <c>false</c>.</returns>
    public static bool TryAuthenticateEmail(string dataSourceName, string eMail, out string name)
    {
      name = "";

      // Timeouts are fixed here, and the configured connection settings are not used.
      var connectionSettings = new DataConnectionSettings { DefaultTimeout = 100, EnhancedTimeout = 600 };

      DataSourceSettings dataSourceSettings;

      // Lookup and possible reload of the shared settings are serialized across threads.
      lock (_lockObject)
      {
        dataSourceSettings = GetDataSourceSettings(dataSourceName);
      }

      using (var device = new GenericDevice(dataSourceSettings, connectionSettings, default(DeviceBehavior)))
      {
        // The default user must log in first, because the admin credential is derived from that
        // connection.
        if (!device.TryOpen(Protection.GetSecureDatabaseUserManager().GetDefaultUserCredential(dataSourceName)))
        {
          _logger.LogWarning("Die Anmeldung mit dem Default-User an die Datenquelle '{0}' ist fehlgeschlagen.", dataSourceName);

          return false;
        }

        using (var elevatedDevice = new GenericDevice(dataSourceSettings, connectionSettings, default(DeviceBehavior)))
        {
          if (elevatedDevice.TryOpen(Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(device.ConnectionAdoNet)))
          {
            try
            {
              const string SelectCommand = @"SELECT su.Name FROM sys.sysusers as su 
                                    inner join USysSecurityUser on su.Name = USysSecurityUser.UserName
                                    where USysSecurityUser.EMail = (@email)";

              var command = elevatedDevice.ConnectionAdoNet.CreateSqlStringCommand(SelectCommand);
              command.AppendInParameter("email", typeof(string), eMail);

              using (IGenericReader reader = command.ExecuteReader())
              {
                // Only the first matching row counts. With no match, or when the admin login
                // fails, the result is false and name stays "".
                if (reader.Read())
                {
                  name = reader.GetString(0);
                  return true;
                }
              }
            }
            catch(Exception ex)
            {
              _logger.LogWarning("TryAuthenticateEmail für '{0}' an '{1}' nicht erfolgreich. {2}", eMail, dataSourceName, ex);

              return false;
            }
          }
        }
      }

      return false;
    }

    /// <summary>
    /// Versucht die Anmeldung eines Nutzers oder SOOE Users gemäß der gelieferten Informationen für eine bestimmte Datenquelle.
    /// </summary>
    /// <param name="dataSourceName">Der gewünschte Datenbankname.</param>
    /// <param name="userName">Der Name des Benutzers (Username oder Windows-Username mit Domäne).</param>
    /// <param name="userPassword">Das Kennwort des Benutzers.</param>
    /// <param name="isIntegratedSecurity"><see langword="true"/>, wenn NTLM für die SQL Server-Datenquelle gilt.</param>
    /// <param name="checkPasswordPolicy"></param>
    /// <returns><c>true</c> wenn der Benutzer erfolgreich an der Datenquelle anmeldet werden konnte, sonst <c>false</c>.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool TryAuthenticateUser(string dataSourceName, ref string userName, string userPassword, bool isIntegratedSecurity, bool checkPasswordPolicy = false)
    {
      var connectionSettings = new DataConnectionSettings { DefaultTimeout = 100, EnhancedTimeout = 600 };

      DataSourceSettings dataSourceSettings;
     
      lock (_lockObject)
      {
        dataSourceSettings = GetDataSourceSettings(dataSourceName);
      }

      using (var device = new GenericDevice(dataSourceSettings, connectionSettings, default(DeviceBehavior)))
      {
        // The integrated path ignores userPassword and does not return the corrected user name
        // case.
        if (isIntegratedSecurity)
          return TryAuthenticateUserNt(dataSourceName, userName, device);

        _logger.LogVerbose("Starte SQL-Authentication für '{0}' an '{1}'.", userName, dataSourceName);

        if (!device.TryOpen(new NamePasswordCredential(userName, userPassword)))
        {
          _logger.LogInformation("SQL-Authentication für '{0}' an '{1}' nicht erfolgreich. (Device.TryOpen(UserName Password))", userName, dataSourceName);

          return false;
        }

        // With checkPasswordPolicy set, a valid login is still rejected unless the user's policy
        // flag is on, or if the flag can't be read.
        if (checkPasswordPolicy)
        {
          _logger.LogVerbose("SQL-Authentication für '{0}' an '{1}'. Prüfe Password Policy.", userName, dataSourceName);

          using (var elevatedDevice = new GenericDevice(dataSourceSettings, connectionSettings, default(DeviceBehavior)))
          {
            if (elevatedDevice.TryOpen(Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(device.ConnectionAdoNet)))
            {
              try
              {
                if (!IsPasswordPolicyActive(userName, elevatedDevice))
                {
                  _logger.LogInformation("SQL-Authentication für '{0}' an '{1}' nicht erfolgreich. Password-Policy ist nicht aktiv.", userName, dataSourceName);

                  return false;
                }
              }
              catch(Exception ex)
              {
                _logger.LogWarning("SQL-Authentication für '{0}' an '{1}' nicht erfolgreich. Password-Policy Property kann nicht ausgelesen werden. Grund: {2}", userName, dataSourceName, ex);

                return false;
              }
            }
            else
            {
              _logger.LogWarning("Die Anmeldung mit den MainDevice Admin-Credentials an die Datenquelle '{0}' ist fehlgeschlagen.", dataSourceName);

              return false;
            }
          }
        }

        // Replaces userName with the server's login name so that the caller gets the stored
        // casing.
        FixUsernameCase(ref userName, device);

        var canReadFromUsysSetup = CanReadFromUSysSetup(device);

        if (canReadFromUsysSetup)
          _logger.LogVerbose("SQL-Authentication für '{0}' an '{1}' erfolgreich.", userName, dataSourceName);

        // A login only counts as successful if the application setup table can be read, which a
        // plain server login without database rights fails.
        return canReadFromUsysSetup;
      }
    }

    private static bool CanReadFromUSysSetup(GenericDevice device)
    {
      try
      {
        device.Lookup.GetString("Value", "USysSetup", "Tree='Application' AND Token='*' AND Property='Account'");
        return true;
      }
      catch(Exception e)
      {
        _logger.LogWarning("Fehler beim lesenden Zugriff auf USysSetup: {0}", e);
        return false;
      }
    }

    private static void FixUsernameCase(ref string userName, GenericDevice device)
    {
      using (IGenericReader reader = device.ConnectionAdoNet.ExecuteReader("SELECT suser_sname() AS UName"))
      {
        if (reader.Read())
          userName = reader.GetString(0);
      }
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    private static bool TryAuthenticateUserNt(string dataSourceName, string userName, GenericDevice device)
    {
      _logger.LogVerbose("Starte NT-Authentication für '{0}' an '{1}'.", userName, dataSourceName);

      if (!device.TryOpen(Protection.GetSecureDatabaseUserManager().GetDefaultUserCredential(dataSourceName)))
      {
        _logger.LogWarning("Die Anmeldung mit dem Default-User an die Datenquelle '{0}' ist fehlgeschlagen.", dataSourceName);
        return false;
      }

      var adminCredentials = Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(device.ConnectionAdoNet);

      // Reuses the same device. The default-user connection is closed after the admin credential
      // is read from it.
      device.ConnectionAdoNet.Close();

      if (adminCredentials == null)
      {
        _logger.LogWarning("Die Admin-Credentials fehlen für '{0}'.", dataSourceName);
        return false;
      }

      device.ConnectionAdoNet.TryOpen(adminCredentials);

      if (!device.ConnectionAdoNet.IsConnected)
      {
        _logger.LogWarning("Die Anmeldung mit den Admin-Credentials an '{0}' ist fehlgeschlagen.", dataSourceName);
        return false;
      }

      // First check: the Windows user is mapped directly as a database user with a row in
      // USysSecurityUser.
      var selectCommand = @"SELECT 1 As Flag WHERE EXISTS(SELECT Name FROM sys.sysusers as su 
                                    inner join USysSecurityUser on su.Name = USysSecurityUser.UserName
                                    where su.sid = SUSER_SID(@name) and su.isntuser = 1 AND (su.sid IS NOT NULL AND su.sid <> 0x0))";
      var command = device.ConnectionAdoNet.CreateSqlStringCommand(selectCommand);
      command.AppendInParameter("name", typeof(string), userName);
      using (IGenericReader reader = command.ExecuteReader())
      {
        if (reader.HasRows)
          return true;
      }

      selectCommand = @"CREATE TABLE #olNTGroups (
                                    accountname     varchar(255) not null,
                                    grouptype       varchar(20)  null,
                                    privilege       varchar(5)   not null,
                                    mappedloginname varchar(255) null,
                                    permissionpath  varchar(255) null)";

      device.ConnectionAdoNet.ExecuteNonQuery(selectCommand);

      // Second check: lists the Windows groups of the user through xp_logininfo. A failure is only
      // logged, so the group query then finds an empty table.
      selectCommand = string.Format(CultureInfo.InvariantCulture, "INSERT #olNTGroups Exec Master..xp_logininfo {0},'all'", SqlStrings.ToSqlString(userName));

      var state = device.ConnectionAdoNet.TryExecuteNonQuery(selectCommand);
      if (!state.State.IsSucceeded)
        _logger.LogWarning("Die Abfrage der NT-Gruppen ist fehlgeschlagen. Grund: {0}", state.State.ReasonForFailure.ToString());

      // The group name is matched case-insensitively, with a fixed collation on both sides to
      // avoid a collation conflict with the temp table.
      selectCommand = @"SELECT 1 As Flag WHERE EXISTS(SELECT permissionpath as ntgroup FROM #olNTGroups
                                        inner join sys.sysusers as su on su.sid = SUSER_SID(#olNTGroups.permissionpath)
                                        inner join USysSecurityUser on USysSecurityUser.UserName collate SQL_Latin1_General_CP1_CI_AS  = #olNTGroups.permissionpath collate SQL_Latin1_General_CP1_CI_AS   
                                        where su.isntgroup = 1 AND (su.sid IS NOT NULL AND su.sid <> 0x0))";

      using (IGenericReader reader = device.ConnectionAdoNet.ExecuteReader(selectCommand))
      {
        if (reader.HasRows)
          return true;
      }

      // Last resort: a member of the server sysadmin role is accepted even without a
      // USysSecurityUser row.
      return IsUserInSysAdminRole(dataSourceName, userName, device);
    }

    private static bool IsUserInSysAdminRole(string dataSourceName, string userName, GenericDevice device)
    {
      using(IGenericReader reader = device.GenericConnection.ExecuteReader("sp_helpsrvrolemember sysadmin"))
      {
        while(reader.Read())
        {
          // Rows with a NULL member name are skipped, and names are compared case-insensitively.
          if(!reader.IsDBNull("MemberName") && userName.EqualsIgnCase(reader.GetString("MemberName")))
          {
            _logger.LogVerbose("Erfolgreiche Anmeldung als SysAdmin von '{0}' an '{1}'.", userName, dataSourceName);
            return true;
          }
        }
      }

      return false;
    }

    /// <summary>
    /// Verbindungsaufbau zu der Datenquelle.
    /// </summary>
    /// <param name="credentials">Benutzername und Passwort.</param>
    /// <param name="clientCallback">Rückruf-Interface zu dem Programm selbst.</param>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Ungültiger Anmeldename oder ungültiges Kennwort.</exception>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Die Datenbank ist nicht initialisiert.</exception>
    public void Connect(NamePasswordCredential credentials, IClientCallback clientCallback)
    {
      // UserName is set before Open, because the Opened handler writes the user context from this
      // name.
      base.UserName = credentials.GetUserName();

      Open(GetConnector(credentials, clientCallback));

      // Tenant counting and database validation only run when PrepareMandants is set. Otherwise
      // Connect ends after opening.
      if(!BitOperations.IsTrue((int) Options, (int) DeviceBehavior.PrepareMandants)) return;

      UpdateMandators();
      ValidateDatabase();
    }

    /// <summary>
    /// Löst das <see cref="E:Renlarex.OfficeLine.Data.GenericDevice.ConnectionAdoNetOnClosing"/> Ereignis aus.
    /// </summary>
    /// <param name="sender">Der Sender dieses Events.</param>
    /// <param name="genericConnectionEventArgs"></param>
    protected override void ConnectionAdoNetOnClosing(object sender, GenericConnectionEventArgs genericConnectionEventArgs)
    {
      // Clears the session context before the connection closes, while it is still connected.
      // ClearUserContext does nothing on a closed connection.
      ClearUserContext(genericConnectionEventArgs.Connection);
    }

    /// <summary>
    /// Löst das <see cref="E:Renlarex.OfficeLine.Data.GenericDevice.ConnectionAdoNetOnOpened"/> Ereignis aus.
    /// </summary>
    /// <param name="sender">Der Sender dieses Events.</param>
    /// <param name="genericConnectionEventArgs"></param>
    protected override void ConnectionAdoNetOnOpened(object sender, GenericConnectionEventArgs genericConnectionEventArgs)
    {
      // Every newly opened connection gets the current application user name through
      // spSysContextInfoSet.
      SetUserContext(genericConnectionEventArgs.Connection, UserName);
    }

    /// <summary>
    /// Ändert den Benutzerkontext der bestehenden Datenbankverbindung.
    /// </summary>
    /// <param name="credential"></param>
    public override void ChangeUserContext(NamePasswordCredential credential)
    {
      var userName = credential.GetUserName();

      // With explicit credentials on an open device the connection is reopened under the new
      // login. Otherwise only the context user name is changed.
      if (!credential.UseDefaultCredential() && IsConnected)
      {
        Close();

        // Goes through base.UserName on purpose. The overriding setter would push the context onto
        // the connection that was just closed.
        base.UserName = userName;

        Open(GetConnector(credential, null));
      }
      else
        UserName = userName;
    }

    /// <summary>
    /// Setzt ohne Prüfung den User auf den gegebenen Namen.
    /// </summary>
    /// <param name="name"></param>
    internal void SetUserNameInternal(string name)
    {
      // Changes the stored name only. No context procedure runs, unlike the UserName setter.
      if(StringHelper.EqualsIgnCase(UserName, name))
        return;

      base.UserName = name;
    }

    /// <summary>
    /// Ruft den Benutzernamen zum Herstellen der aktuellen Datenbankverbindung ab. 
    /// </summary>
    /// <value>Benutzername zum Herstellen einer Verbindung.</value>
    /// <exception cref="T:Renlarex.OfficeLine.Shared.OfficeLineException">
    ///   Falls kein Benutzername angegeben wurde.</exception>
    public override string UserName
    {
      get
      {
        return base.UserName;
      }
      set
      {
        // A case-insensitive match skips the update, so the context procedure is only called on a
        // real change.
        if(StringHelper.EqualsIgnCase(UserName, value))
          return;

        // The context is pushed before the stored name changes. Its result is ignored, because
        // TryExecuteNonQuery reports failure without throwing.
        SetUserContext(ConnectionAdoNet, value);

        base.UserName = value;
      }
    }

    private static void SetUserContext(IGenericConnection connection, string name)
    {
      if(connection == null) return;

      if(!connection.IsConnected) return;

      IGenericCommand sysContextInfoSet = connection.CreateStoredProcCommand("spSysContextInfoSet");
      sysContextInfoSet.AppendInParameter("ApplicationUsername", typeof (String), name);
      sysContextInfoSet.TryExecuteNonQuery();
    }

    private static void ClearUserContext(IGenericConnection connection)
    {
      if(connection == null) return;

      if(!connection.IsConnected) return;

      IGenericCommand sysContextInfoSet = connection.CreateStoredProcCommand("spSysContextInfoClear");
      sysContextInfoSet.TryExecuteNonQuery();
    }

    /// <summary>
    /// Versucht, einen Default-User am Datenbank-Server einzurichten.
    /// </summary>
    /// <param name="device"></param>
    /// <returns><see langword="true"/>, wenn der Anlage erfolgreich war. Ein nicht erfolgreiches Einrichten kann in dem Fall sein, dass es
    ///          keine berechtigungen zur Anlage von SQL-Usern oder SQL-Rollen auf dem Server gibt.</returns>
    public static bool TryCreateDefaultUser(IGenericDevice device)
    {
      return TryCreateDefaultUser(device, null);
    }

    /// <summary>
    /// Versucht, einen Default-User am Datenbank-Server einzurichten.
    /// </summary>
    /// <param name="device"></param>
    /// <param name="elevatedDevice">Wenn gesetzt, wird dieses Gerät für erhöhte Rechte verwendet. <see langword="null"/> verwendet die Default-Verbindung.</param>
    /// <returns><see langword="true"/>, wenn der Anlage erfolgreich war. Ein nicht erfolgreiches Einrichten kann in dem Fall sein, dass es
    ///          keine berechtigungen zur Anlage von SQL-Usern oder SQL-Rollen auf dem Server gibt.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool TryCreateDefaultUser(IGenericDevice device, IGenericDevice elevatedDevice)
    {
      // The elevated device is disposed only if it was created here. A device passed in by the
      // caller stays open. The factory creates one only when the user manager asks for it.
      bool dispose = elevatedDevice == null;
      try
      {
        return Protection.GetSecureDatabaseUserManager().TryCreateDefaultUser(device,
          () => elevatedDevice ?? (elevatedDevice = CreateElevatedDevice(device)));
      }
      finally
      {
        if(dispose && elevatedDevice != null)
        {
          elevatedDevice.Dispose();
          elevatedDevice = null;
        }
      }
    }

    /// <summary>
    /// Versucht, den Default-User für die aktuelle Datenbank am Datenbank-Server zu entfernen.
    /// </summary>
    /// <param name="device"></param>
    /// <returns><see langword="true"/>, wenn der Anlage erfolgreich war. Ein nicht erfolgreiches Einrichten kann in dem Fall sein, dass es
    ///          keine berechtigungen zur Anlage von SQL-Usern oder SQL-Rollen auf dem Server gibt.</returns>
    public static bool DropDefaultUser(IGenericDevice device)
    {
      return DropDefaultUser(device, null);
    }

    /// <summary>
    /// Versucht, den Default-User für die aktuelle Datenbank am Datenbank-Server zu entfernen.
    /// </summary>
    /// <param name="device"></param>
    /// <param name="elevatedDevice">Wenn gesetzt, wird dieses Gerät für erhöhte Rechte verwendet. <see langword="null"/> verwendet die Default-Verbindung.</param>
    /// <returns><see langword="true"/>, wenn der Anlage erfolgreich war. Ein nicht erfolgreiches Einrichten kann in dem Fall sein, dass es
    ///          keine berechtigungen zur Anlage von SQL-Usern oder SQL-Rollen auf dem Server gibt.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool DropDefaultUser(IGenericDevice device, IGenericDevice elevatedDevice)
    {
      // Same rule as in TryCreateDefaultUser: only a device created by the lambda is disposed.
      bool dispose = elevatedDevice == null;
      try
      {
        return Protection.GetSecureDatabaseUserManager().DropDefaultUser(device, () => elevatedDevice ?? (elevatedDevice = CreateElevatedDevice(device)));
      }
      finally
      {
        if(dispose && elevatedDevice != null)
        {
          elevatedDevice.Dispose();
          elevatedDevice = null;
        }
      }
    }

    /// <summary>
    /// Stellt fest, ob der Default-User an der aktuellen Datenbank existiert und für den SQL-Server zugelässig ist.
    /// </summary>
    /// <remarks>In besonderen Fällen wird ein Bereinigung an der Datenbank benötigt, wenn dieses Feature false liefert.</remarks>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool IsDefaultUserValid(string datasourceName)
    {
      var connectionSettings = DataConfigProvider.GetConnectionSettings();

      var dataSourceSettings = DataConfigProvider.GetPublicDataSourceSettings(datasourceName);

      // Unknown data source kinds are reloaded once. If the name is still unknown,
      // dataSourceSettings stays null.
      if(dataSourceSettings == null)
      {
        // Prüfung der Datenquellen-Arten, die wir noch nicht kennen und damit ggf. nachladen müssen
        DataConfigProvider.GetPublicDataSourcesSettingsManager.Load(DataConfigProvider.GetPublicDataSourcesSettingsManager.ApplicationToken);

        dataSourceSettings = DataConfigProvider.GetPublicDataSourceSettings(datasourceName);
      }

      using(var device = new GenericDevice(dataSourceSettings, connectionSettings, default(DeviceBehavior)))
        return device.TryOpen(Protection.GetSecureDatabaseUserManager().GetDefaultUserCredential(datasourceName));
    }

    internal static IGenericDevice CreateElevatedDevice(IGenericDevice device)
    {
      var credential = new NamePasswordCredential("<ADMIN_USER>", "<ADMIN_PASSWORD>");

      //
      // Öffne ein an die Master Datenbank gebundenes Gerät:
      //
      var masterSettings = device.SourceConfiguration.Clone();
      // Always bound to the Master database of the same server, using a clone so the caller's
      // settings stay unchanged.
      masterSettings.DatabaseName = "Master";

      var masterDevice = new GenericDevice(
        masterSettings,
        device.ConnectionSettings);

      // Öffne UserContext für ADMIN
      masterDevice.Open(credential);

      // The caller owns the returned open device and has to dispose it.
      return masterDevice;
    }

    private IGenericDeviceConnector GetConnector(NamePasswordCredential credentials, IClientCallback clientCallback)
    {
      // Connector choice: SOOE comes first, then ValidateToken, then the non-validating connector.
      // The internal-user flag is passed to all three.
      var useInternalUser = BitOperations.IsTrue((int) Options, (int) DeviceBehavior.UseInternalUser);

      // SOOE Implementierung - Interne Prüfungen überspringen.
      if(CommonSettings.IsSOOE)
      {
        return new MainDeviceConnectorWithoutInternalUser(credentials, clientCallback, useInternalUser);
      }

      if(BitOperations.IsTrue((int) Options, (int) DeviceBehavior.ValidateToken))
      {
        return new MainDeviceConnector(credentials, clientCallback, useInternalUser);
      }

      return new MainDeviceConnectorNonValidating(credentials, useInternalUser);
    }

    /// <summary>
    /// Der Name KissDB-Kernes im Auflistungsfeld von KissDCO.
    /// </summary>
    /// <value>Wert für in der DCOService Value Property.</value>
    public override string FriendlyName
    {
      get
      {
        return "Data";
      }
    }

    private static readonly object _lockObject = new object();

    private string _guid;

    /// <summary>
    /// Eindeutige ID der Datenbankinstanz.
    /// </summary>
    public override string GUID
    {
      get
      {
        // The ID is read lazily and cached in _guid. ResetGUID sets _guid to empty, so the next
        // read creates and saves a new value.
        if(string.IsNullOrEmpty(_guid))
        {
          // USysSetup - Application:*:GUID ermitteln
          USysSetupItem usetup = USysSetupItem.Fetch(Entities.Adapter, "Application", "*", "GUID");
          if(null == usetup)
          {
            // Keeps only the time of day, since 864000000000 ticks of 100 ns make 24 hours. At
            // 12:00:00 that is 432000000000, and it is stored below as "4320000000000".
            Int64 tick = DateTime.Now.Ticks % 864000000000;
            usetup = USysSetupItem.Create(Entities.Adapter, "Application", "*", "GUID");

            // Multiplying by 10d turns the value into a double, so the stored ID is a decimal
            // string of at most 13 digits. Two databases initialised at the same tick of any day
            // get the same ID.
            string guid = (tick * 10d).ToString(CultureInfo.InvariantCulture);

            usetup.Value = guid;

            usetup.Save();
          }
          _guid = usetup.Value;
        }

        return _guid;
      }
    }

    /// <summary>
    /// Setzt die eindeutige ID der Datenbankinstanz zurück.
    /// </summary>
    public override void ResetGUID()
    {
      USysSetupItem usetup = USysSetupItem.Fetch(Entities.Adapter, "Application", "*", "GUID");
      if(usetup != null)
      {
        usetup.Delete();
      }

      _guid = string.Empty;
    }

    private void ValidateDatabase()
    {
      // Revision lesen und falscher Admin-Passwort Zugriff überprüfen
      USysSetupItem usetup = Entities.USysSetup.GetItem("Admin", "Info", "Locked");
      // A Locked value of "-1" blocks opening the database.
      if(usetup != null && usetup.Value == "-1")
        throw MainDeviceExceptionManager.DatabaseInvalidAdminTx(SourceConfiguration.Description);

      // Datenbank evtl. in Benutzung
      usetup = Entities.USysSetup.GetItem("Application", "*", "Title");
      // A missing Title row means the database is incompatible. A Title row with an empty value
      // means it is not initialized.
      if(usetup == null)
        throw MainDeviceExceptionManager.DatabaseIncompatible(SourceConfiguration.Description);

      if(string.IsNullOrEmpty(usetup.Value))
        throw MainDeviceExceptionManager.DatabaseNotInitialized(SourceConfiguration.Description);
    }

    /// <summary>
    /// Prüft die Kompatibilität der Datenquelle gegenüber dem OfficeLine.
    /// </summary>
    public override void Validate()
    {
      // Datenbank-Revision prüfen
      ValidateRevision();

      // Datenbank-Eigenschaften abfragen und loggen
      LogDatabaseState();
    }

    /// <summary>
    /// Ermittelt mögliche Datenbankversion und Datenbank-Revision.
    /// </summary>
    /// <exception cref="T:Renlarex.OfficeLine.Data.DataException">
    ///   Datenbank ist nicht init. bzw. kein Zugriffsrecht.</exception>
    private void ValidateRevision()
    {
      // Revision lesen und falscher Admin-Passwort Zugriff überprüfen
      string version = Entities.USysSetup.GetItem("Admin", "Info", "Version").Value.Trim();

      // This is an ordinal-style string comparison, not a numeric one. If the database version
      // sorts after the application version, the connection is closed before the exception is
      // thrown.
      if(string.Compare(version, CommonConstants.InternalApplicationVersion, StringComparison.InvariantCultureIgnoreCase) > 0)
      {
        Close();
        throw MainDeviceExceptionManager.DatabaseVersionNotSupported(version, CommonConstants.InternalApplicationVersion);
      }
    }

    private void LogDatabaseState()
    {
      // Only runs when the data source tag has LogTransactionMode set to something other than 0.
      // Afterwards the flag is reset to 0, so this logging happens once.
      if(Expression.GetParameter(SourceConfiguration.Tag, "LogTransactionMode", "0").ToInt32() == 0)
        return;

      USysSetupItem usetup = USysSetupItem.Fetch(Entities.Adapter, "Admin", "Info", "TransactionModeOnInitOk");
      if(usetup == null)
      {
        usetup = USysSetupItem.Create(Entities.Adapter, "Admin", "Info", "TransactionModeOnInitOk");
        // The timestamp is written in the current UI culture, so its format depends on the machine
        // that first records it.
        usetup.Value = Convert.ToString(DateTime.Now, CultureInfo.CurrentUICulture);
        usetup.Save();
      }

      SourceConfiguration.Tag = Expression.SetParameter(SourceConfiguration.Tag, "LogTransactionMode", "0");
    }

    private static void FillMandatorsSettings(IGenericDevice device)
    {
      // Mandators is cleared first so that tenants removed from KHKMandanten don't linger in the
      // list.
      device.SourceConfiguration.Mandators.Clear();

      const string selectStatement = @"SELECT Mandant, Wert FROM KHKMandanten WHERE Eigenschaft = 1";

      using(IGenericReader reader = device.GenericConnection.ExecuteReader(selectStatement))
      {
        if(reader.HasRows)
        {
          while(reader.Read())
          {
            device.SourceConfiguration.TryAddMandator(reader.GetInt16("Mandant"), reader.GetString("Wert"));
          }
        }
      }

      // MandantInfo holds the number of tenants as an invariant-culture string, for example "3".
      // GetMandantors uses it to detect changes.
      device.SourceConfiguration.MandantInfo = device.SourceConfiguration.Mandators.Count.ToString(CultureInfo.InvariantCulture);
    }

    /// <summary>
    /// Resolved die Datenbank-Entitäten.
    /// </summary>
    public MainEntityFactories Entities
    {
      get
      {
        // Built once and cached until ResetSchemaInfo. The user-defined field providers persist
        // across resets.
        if(_entities != null)
          return _entities;

        var tableInfoProvider = new CachingEntityTableInfoProvider(MainEntityTableInfo.Instance);

        // VB Felder ergänzen
        if(_userDefinedFieldsProvider == null)
          _userDefinedFieldsProvider = new MainUserDefinedFieldsProvider(this);

        tableInfoProvider.AddTableInfoEnhancer(_userDefinedFieldsProvider);

        // VB Feldlängen ergänzen
        if(_userDefinedFieldLengthProvider == null)
          _userDefinedFieldLengthProvider = new MainUserDefinedFieldLengthProvider(this);

        tableInfoProvider.AddTableInfoEnhancer(_userDefinedFieldLengthProvider);

        var adapter = new EntityDeviceAdapter(this, tableInfoProvider);

        _entities = new MainEntityFactories(adapter);

        return _entities;
      }
    }

    /// <summary>
    /// Setzt die Schema-Informationen und die zwischengespeicherten Datenbank-Entitäten zurück.
    /// </summary>
    public override void ResetSchemaInfo()
    {
      // Dropping the cache makes the next access to Entities rebuild the factories with fresh
      // table info.
      _entities = null;

      base.ResetSchemaInfo();
    }

    /// <summary>
    /// Kommaseparierte Auflistung der im Linked Server vorhandenen Tabellennamen ("!" ist Begrenzung des Namens, um Tabellen mit ähnlichen Namen zu erkennen).
    /// Wird nur fuer die SOOE-Connectors benoetigt.
    /// </summary>
    public string LinkedTablesList
    {
      get;
      set;
    }

    /// <summary>
    /// Versucht das Gerät unter Verwendung des UserContext für SOOE zu öffnen.
    /// </summary>
    /// <param name="device">Das physikalische Gerät.</param>
    /// <returns>Flag, ob die Operation erfolgreich war.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool TryOpenForSeos(GenericDevice device)
    {
      // Keine SOOE-Installation:
      if (!CommonSettings.IsSOOE)
      {
        return false;
      }

      // Returns false unless this is a SOOE installation on Azure SQL. Only then is the admin
      // login tried.
      if (!DataSourceSettings.IsAzureSqlServer(device.SourceConfiguration.ServerVersion))
      {
        return false;
      }

      // Verwende den AdminUser für die Anmeldung:
      return device.TryOpen(
        Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(
          device.SourceConfiguration));
    }

    /// <summary>
    /// Gibt den Connection String zur Datenbankverbindung im Context eines Users für SOOE zurück.
    /// </summary>
    /// <param name="device">Das physikalische Gerät.</param>
    /// <returns>Der Connection-String.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string LinkConnectionStringForSeos(GenericDevice device)
    {
      // Keine SOOE-Installation:
      if (!CommonSettings.IsSOOE)
      {
        return string.Empty;
      }

      // Outside SOOE or Azure SQL the result is an empty string, never null.
      if (!DataSourceSettings.IsAzureSqlServer(device.SourceConfiguration.ServerVersion))
      {
        return string.Empty;
      }

      // Verwende den AdminUser für die Verbindung:
      return device.ConnectionStringProvider.GetConnectionString(
        ConnectionStringTarget.OfficeLine,
        Protection.GetSecureDatabaseUserManager().GetMainDeviceAdminCredential(
          device.SourceConfiguration));
    }

    /// <summary>
    /// Stellt sicher, dass die Datenquelle gegen genau die Version des OfficeLine-System läuft. (Versionsprüfung im Setup)
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void ValidateExactDataVersion(DataSourceSettings dataSourceSettings)
    {
      using(var device = new GenericDevice(dataSourceSettings, new DataConnectionSettings(), default(DeviceBehavior)))
      {
        // Opening is done with the default user credential for the data source name, not with the
        // caller's login.
        device.Open(Protection.GetSecureDatabaseUserManager().GetDefaultUserCredential(dataSourceSettings.Name));

        ValidateExactDataVersion(device);
      }
    }

    private static void ValidateExactDataVersion(IGenericDevice device)
    {
      var databaseVersion = device.Lookup.GetString("Value", "USysSetup", "Tree='Admin' AND Token='Info' AND Property='Version'").Trim();
      var databaseRevision = device.Lookup.GetString("Value", "USysSetup", "Tree='Admin' AND Token='Info' AND Property='Revision'").Trim();

      // The version is compared case-insensitively and the revision as an integer. Both must match
      // exactly, otherwise the exception reports the two sets of values.
      if(string.Compare(databaseVersion, CommonConstants.InternalApplicationVersion, StringComparison.InvariantCultureIgnoreCase) == 0
         && databaseRevision.ToInt32() == CommonConstants.DatabaseRevision)
        return;

      throw new OfficeLineException(Renlarex.OfficeLine.Data.Devices.Main.Properties.Resources.ValidateExactDataVersionErrorFormat(device.SourceConfiguration.DatabaseName, databaseVersion, databaseRevision, CommonConstants.InternalApplicationVersion, CommonConstants.DatabaseRevision));
    }

    /// <summary>
    /// Gibt die Anzahl der vorhandenen Mandanten zurück.
    /// </summary>
    public int Mandantors
    {
      get
      {
        return GetMandantors(this);
      }
    }

    /// <summary>
    /// Ermittelt die vorhandene Mandantenanzahl.
    /// </summary>
    public void UpdateMandators()
    {
      GetMandantors(this);
    }

    /// <summary>
    /// Ermittelt die vorhandene Mandantenanzahl.
    /// </summary>
    public static int GetMandantors(IGenericDevice device)
    {
      if (device == null) throw new ArgumentNullException("device");

      if (device.IsConnected)
      {
        // The snapshot is taken before EvaluateMandators, because FillMandatorsSettings rewrites
        // MandantInfo on the live configuration. MandantInfoEquals compares against this snapshot.
        var old = device.SourceConfiguration.Clone();

        var newMandators = EvaluateMandators(device);

        // Zählen und wegschreiben wenn Änderungen vorliegen
        if (device.SourceConfiguration.MandantInfoEquals(old) == false)
          WriteMandators(device, newMandators);

        return newMandators;
      }

      // When there is no open connection, the stored count is read from the registry adapter
      // instead of the database.
      return DataSourceSettingsRegistryAdapter.GetMandantInfo(device.SourceConfiguration.Name);
    }

    private static int EvaluateMandators(IGenericDevice device)
    {
      var newMandators = 0;

      // DemoDB berücksichtigen
      if (DataSourceSettingsRegistryAdapter.CommonDataSourceSettingsAdapter().Exists(device.SourceConfiguration.Name, true))
      {
        var databaseVorlage = device.Lookup.GetString("Value", "USysSetup", "Tree='Admin' AND Token='Init' AND Property='Vorlage'");
        // Tenant rows are read only for a data source that exists in the common settings and whose
        // template is "REWEABF". Every other database counts as 0 tenants.
        if (databaseVorlage.EqualsIgnCase("REWEABF"))
        {
          FillMandatorsSettings(device);

          newMandators = device.SourceConfiguration.Mandators.Count;

          var demo = device.Lookup.RowExists("Property", "USysSetup", "Tree='Admin' AND Token='Init' AND Property='Demo'");

          // Dezentrale DB?
          var dez = device.Lookup.RowExists("Property", "USysSetup", "Tree='Admin' AND Token='Init' AND Property='Dez'");

          // A database marked 'Dez' always reports 0 tenants, whatever is in KHKMandanten.
          if (dez)
            newMandators = 0;
          else
          {
            // Doppelter Satz bei Demodaten-DB immer nur als ein Mandant anzeigen
            if (demo)
            {
              if (newMandators == 1)
                newMandators = 0;
            }
          }
        }
      }

      return newMandators;

    }

    private static void WriteMandators(IGenericDevice device, int newMandators)
    {
      // Data sources that are missing from the common settings are never written to.
      if (!DataSourceSettingsRegistryAdapter.CommonDataSourceSettingsAdapter().Exists(device.SourceConfiguration.Name, true)) return;

      var mandators = Convert.ToString(newMandators, CultureInfo.InvariantCulture);
      // The count is encrypted with the database name before it is written. Reading it back
      // therefore depends on that same name.
      mandators = Crypto.Encrypt(mandators, device.SourceConfiguration.DatabaseName);

      // Und wegschreiben
      DataSourceSettingsRegistryAdapter.WriteMandantInfo(device.SourceConfiguration, mandators);
    }

    /// <summary>
    /// Holt sich eine fortlaufende TAN-Nummer für eine Tabelle und einen Mandatnen.
    /// </summary>
    /// <param name="tableName">Name der Tabelle.</param>
    /// <param name="mandantId">Mandanten-Id. Zum Beispiel RECHNUNG.MANDANT</param>
    /// <returns>Tan-Wert.</returns>
    public int GetTan(string tableName, short mandantId)
    {
      return GetTan(tableName, mandantId, 1);
    }

    /// <summary>
    /// Holt sich eine fortlaufende TAN-Nummer für eine Tabelle und einen Mandatnen.
    /// </summary>
    /// <param name="tableName">Name der Tabelle.</param>
    /// <param name="mandantId">Mandanten-Id. Zum Beispiel RECHNUNG.MANDANT</param>
    /// <param name="increment">Gibt die Inkrement-Schrittweite an (Wird verwendet, wenn besonderer fortlaufende Nummern zu Anwendung kommen).</param>
    /// <returns>Tan-Wert.</returns>
    public int GetTan(string tableName, short mandantId, short increment)
    {
      return GetTan(this, tableName, mandantId, increment);
    }

    /// <summary>
    /// Holt sich eine fortlaufende TAN-Nummer für eine Tabelle und einen Mandatnen.
    /// </summary>
    /// <param name="device">Gerät auf welchem die fortlaufende Nummer erfragt werden soll.</param>
    /// <param name="tableName">Name der Tabelle.</param>
    /// <param name="mandantId">Mandanten-Id. Zum Beispiel RECHNUNG.MANDANT</param>
    /// <param name="increment">Gibt die Inkrement-Schrittweite an (Wird verwendet, wenn besonderer fortlaufende Nummern zu Anwendung kommen).</param>
    /// <returns>Tan-Wert.</returns>
    public static int GetTan(IGenericDevice device, string tableName, short mandantId, short increment)
    {
      if(device == null) throw new ArgumentNullException("device");
      if(String.IsNullOrEmpty(tableName)) throw new ArgumentNullException("tableName");
      // Zero or a negative step is raised to 1, so every call moves the counter forward by at
      // least one.
      if(increment < 1) increment = 1;

      IGenericCommand sysTanCommand;

      // The stored procedure command is built once per device cache and reused. The parameter
      // layout defined here has to match the argument order of the ExecuteNonQuery call below.
      if(!device.GenericCommandCache.TryGetValue("spSysTan",  out sysTanCommand))
      {
        sysTanCommand = device.GenericCommandCache.CreateStoredProcCommand("spSysTan", true);
        // The "Table" parameter is declared with a size of 255 and no value, because the actual
        // values are passed on each call.
        sysTanCommand.AppendInParameter("Table", tableName.GetType(), 255, null);
        sysTanCommand.AppendInParameter("Mandant", mandantId.GetType());
        sysTanCommand.AppendInParameter("Increment", increment.GetType());
        sysTanCommand.AppendOutParameter("Tan", typeof (Int32), 4);
      }
      

      // Aufruf
      sysTanCommand.ExecuteNonQuery(tableName, mandantId, increment);

      // Rückgabewert auslesen
      return Convert.ToInt32(sysTanCommand.GetParameterValue("Tan"), CultureInfo.InvariantCulture);
    }
  }
}

/*
 * Supplies the fixed names and contracts for coordinating several users: string constants for
 * semaphore and notification keys, a mode for notification queries, and two interfaces. A
 * configuration provider yields connection parameters and can switch the user, while a context
 * joins semaphore and notification services with connection state and is disposable.
 */
namespace Renlarex.MultiUser.OfficeLine
{
  using System;
  using Renlarex.Core.MultiUser;

  /// <summary>
  /// These are const, so their values are copied into every calling assembly at build time, and
  /// changing one means rebuilding all assemblies that use it.
  /// </summary>
  public static class SemaphoreKeys
  {
    public const string Application = "OfficeLine";

    public const string User = "Benutzer";
  }

  public static class NotificationKeys
  {
    public const string MandantProperties = "Mandant";
    public const string Waehrungen = "Währung";
    public const string Perioden = "Perioden";
    public const string Umsatzsteuer = "Umsatzsteuer";
    public const string Festkonten = "Festkonten";
    public const string Buchungskreise = "Buchungskreise";
    public const string UserDefinedFields = "Benutzerfelder";
    public const string Permissions = "Berechtigungen";
    public const string Feldformatierung = "Feldformatierung";
    public const string Translation = "Sprache";
    public const string ClearCompiledMetadataCache = "ClearCompiledMetadataCache";
  }

  /// <summary>
  /// Default is 0, so an unassigned field or default value of this enum reads as Default.
  /// </summary>
  public enum NotificationQueryMode
  {
    Default = 0,
    SuppressRepeated = 1,
    SuppressAlways = 2
  }


  public interface IMultiUserContextConfigurationProvider
  {
    #region Properties

    string Name { get; }

    #endregion

    #region Methods

    MultiUserConnectionParameter GetConnectionParameters();

    /// <summary>
    /// Returns an array, unlike GetConnectionParameters, so callers may receive several parameter
    /// sets to check.
    /// </summary>
    MultiUserConnectionParameter[] GetConnectionParametersForValidation();

    void ChangeUserContext(string userId);

    #endregion
  }

  public interface IMultiUserContext : ISemaphoreService, INotificationService, IDisposable
  {
    #region Properties

    MultiUserConnectionParameter Parameters { get; }

    string Name { get; }

    bool IsConnected { get; }

    int ConnectionId { get; }
    #endregion

    #region Methods

    /// <summary>
    /// Erstellt eine Textdatei mit den Connection Informationen.
    /// </summary>
    /// <param name="fileName">Der Dateipfad.</param>
    /// <param name="databaseName">Der Datenbankname.</param>
    bool DumpConnectionInfo(string fileName, string databaseName);

    /// <summary>
    /// Liest Connection Informationen aus und fasst sie zu einer Textzeile zusammen.
    /// </summary>
    /// <param name="databaseName">Name der Datenbank</param>
    string GetConnectionInfo(string databaseName);

    #endregion
  }
}

/*
 * Helpers for .NET configuration. One checks whether an element's attribute was written
 * explicitly, one creates a missing config file from a default copy, and one makes a timestamped
 * backup of an existing file.
 */
using System.Configuration;
using System.Globalization;
using System.IO;
using Renlarex.Core.Logging;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Configuration
{
  public static class ConfigurationExtensions
  {
    public static bool IsPropertySet(this ConfigurationElement element, string propertyName)
    {
      var info = element.ElementInformation.Properties[propertyName];
      // True only when the value was set on this element itself. A default, an inherited value or
      // an unknown name (info is null) all give false.
      return info != null && info.ValueOrigin == PropertyValueOrigin.SetHere;
    }

    public static void EnsureConfigurationFile(string fileName, bool warnIfMissing, ILogger log)
    {
      if (File.Exists(fileName))
        return;

      if (warnIfMissing)
        log.Warning(string.Format(CultureInfo.InvariantCulture, Properties.Resources.ConfigurationMissingConfigFile, fileName));

      // For "app.config" the template looked for is "app.config.default". warnIfMissing only
      // controls the warning, and the copy happens either way.
      var defaultFileName = fileName + ".default";
      if (!File.Exists(defaultFileName))
        throw new ConfigurationErrorsException(string.Format(CultureInfo.InvariantCulture,
                                                             Properties.Resources.ConfigurationMissingConfigDefaultFile,
                                                             defaultFileName));

      log.Information(string.Format(CultureInfo.InvariantCulture,
                                    Properties.Resources.ConfigurationCopyFromDefaultFile,
                                    fileName,
                                    defaultFileName));
      File.Copy(defaultFileName, fileName);
    }

    public static void CreateBackup(string fileNameAndPath)
    {
      if (!File.Exists(fileNameAndPath))
        return;
      // The backup sits beside the file, its name prefixed with the local time as
      // yyyyMMdd_HHmmss_. Overwrite is on, so two backups made within one second replace each
      // other.
      var backupFile = Path.Combine(Path.GetDirectoryName(fileNameAndPath), System.DateTime.Now.ToString("yyyyMMdd_HHmmss_", CultureInfo.InvariantCulture) + Path.GetFileName(fileNameAndPath));

      File.Copy(fileNameAndPath, backupFile, true);
    }
  }
}

/*
 * Keeps a list of saved preload connection targets in the current user's configuration and turns
 * them back into SData client configurations. AddPreloadUiTarget writes one subkey per user key
 * and datasource under a shared root key. It stores a random eight-character salt with the
 * password protected by that salt, plus the date of the write. GetPreloadUiTargets walks those
 * subkeys lazily and drops entries older than a month or failing to decode. For each remaining
 * entry it yields the client configuration, whether Windows authentication is used, and the
 * datasource. GetUserKeys supplies the top-level user keys and yields an empty array on any
 * failure.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Net;
using System.Reflection;
using Renlarex.Core.Logging;
using Renlarex.Core.Settings;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Internal;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Shared.SData.Client;

namespace Renlarex.OfficeLine.Data.Config.Provider
{
    public class PreloadedUiInfosProvider
    {
        /// <summary>
        /// One shared generator serves every salt, so calls to GetSolt use the same instance.
        /// </summary>
        private static readonly Random Rnd = new Random();

        private static readonly ILogger Logger = LogManager.GetLogger("Renlarex.OfficeLine.Data.Config.Provider", "PreloadedUiInfosProvider");

        private const string RegKey = "PreloadUiTargets";

        public static IEnumerable<(SDataClientConfiguration, bool, string)> GetPreloadUiTargets()
        {
            var callingAssembly = Assembly.GetCallingAssembly();
            if (callingAssembly?.GetName()?.Name != "Renlarex.OfficeLine.Preload")
            {
                // Callers whose assembly is not the preload assembly get a (null, true, null)
                // tuple as the first element.
                yield return (null, true, null);
            }

            var userConfig = ConfigurationAccess.CurrentUserConfig;
            // Layout read here matches the writer: root key, then a user key ("nt" or "u_" plus
            // name), then a datasource subkey.
            foreach (var usernameKey in GetUserKeys(userConfig))
            {
                foreach (var datasourceKey in userConfig.EnumKey(usernameKey, RegKey))
                {
                    var entry = $"{usernameKey}/{datasourceKey}";
                    // Parsing uses the invariant culture to match the "d" format written by
                    // AddPreloadUiTarget; a missing or unparsable date keeps the entry.
                    var hasLastDate = DateTime.TryParse(userConfig.QueryValueString(entry, "last", null, RegKey), CultureInfo.InvariantCulture, DateTimeStyles.None, out var lastDate);
                    if (hasLastDate)
                    {
                        // With today as 15 March the cutoff is 15 February, so an entry dated 14
                        // February is deleted and skipped.
                        if (lastDate < DateTime.Today.AddMonths(-1))
                        {
                            // Nach einem Monat wird der Eintrag gelöscht.
                            userConfig.DeleteKey(entry, RegKey);
                            continue;
                        }
                    }

                    var savedSolt = userConfig.QueryValueString(entry, "solt", null, RegKey);
                    var savedUsername = userConfig.QueryValueString(entry, "username", null, RegKey);
                    var savedDatasource = userConfig.QueryValueString(entry, "datasource", null, RegKey);
                    var savedPassword = userConfig.QueryValueString(entry, "password", null, RegKey);

                    SDataClientConfiguration sdataClientConfig;
                    bool useIntegratedSecurity;
                    try
                    {
                        // Das Decode der sdataPwd
                        var sdataPwd = Protection.DecryptUiConnectionInfo(savedPassword, savedSolt);
                        // "nt" is the marker written when the credential name was empty or
                        // contained a backslash.
                        useIntegratedSecurity = savedUsername == "nt";
                        sdataClientConfig = useIntegratedSecurity
                            ? SDataClientConfiguration.CreateWithWindowsAuthentication()
                            : SDataClientConfiguration.CreateWithBasicAuthentication(usernameKey.Substring(2), sdataPwd);
                    }
                    catch (Exception e)
                    {
                        // Any failure in decoding or building the configuration removes the entry,
                        // so a broken entry is skipped only once.
                        Logger.LogWarning(e.ToString());
                        userConfig.DeleteKey(entry, RegKey);
                        continue;
                    }

                    yield return (sdataClientConfig, useIntegratedSecurity, savedDatasource);
                }
            }
        }

        public static void AddPreloadUiTarget(SecureCredential credential, string datasource)
        {
            try
            {
                var userConfig = ConfigurationAccess.CurrentUserConfig;
                var solt = GetSolt();
                // A name without a backslash becomes "u_" plus the name; an empty name or a
                // domain-style name becomes "nt".
                var username = credential.Name != ""
                    ? credential.Name.IndexOf(@"\", StringComparison.OrdinalIgnoreCase) < 0 ? "u_" + credential.Name : "nt"
                    : "nt";
                var entry = $"{username}/{datasource}";
                // NetworkCredential is used to obtain the password as a plain string before it is
                // protected with the fresh salt.
                var encUserPass = Protection.EncryptUiConnectionInfo(new NetworkCredential(credential.Name, credential.Password).Password, solt);

                userConfig.SetValue(entry, "username", username, RegKey);
                userConfig.SetValue(entry, "datasource", datasource, RegKey);
                userConfig.SetValue(entry, "solt", solt, RegKey);
                userConfig.SetValue(entry, "password", encUserPass, RegKey);
                userConfig.SetValue(entry, "last", DateTime.Today.ToString("d", CultureInfo.InvariantCulture), RegKey);
            }
            catch (Exception ex)
            {
                // Errors are only logged, so a failed add leaves whatever values were already
                // written.
                Logger.Warning($"AddPreloadUiTarget: {ex}");
            }
        }

        private static string GetSolt()
        {
            const string chars = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789";
            // Selects over the alphabet only to draw characters; Take(8) keeps eight random picks
            // from the 62 letters and digits.
            return new string(chars.Select(c => chars[Rnd.Next(chars.Length)]).Take(8).ToArray());
        }

        internal static string[] GetUserKeys(IRegistryAccess registryAccess)
        {
            try
            {
                // A null result becomes an empty array so the caller's loop simply runs zero
                // times.
                return registryAccess.EnumKey(RegKey) ?? new string[0];
            }
            catch (Exception)
            {
                return new string[0];
            }
        }
    }
}

/*
 * Creates keys, sets and deletes values and deletes key trees under HKEY_LOCAL_MACHINE or
 * HKEY_CURRENT_USER through Microsoft.Win32.RegistryKey. Each public method first checks its own
 * arguments and then hands a lambda to Execute. Execute picks the root key from its name and turns
 * access, security and I/O exceptions into Win32 codes. The two delete methods can be limited by
 * IsOwnKey to keys below Software\.
 */
namespace Renlarex.Core.SystemUtilities
{
    using System;
    using System.IO;
    using System.Security;
    using Microsoft.Win32;

    /// <summary>
    /// Access rights for registry keys.
    /// </summary>
    public enum Keyaccess : long
    {
        KEY_ALL_ACCESS = RegistryConstants.KEYALLACCESS
    }

    /// <summary>
    /// Writes to the local registry; roots are named by their handle name
    /// (<see cref="RegistryConstants.HKEY_LOCAL_MACHINE"/>, <see cref="RegistryConstants.HKEY_CURRENT_USER"/>).
    /// Every call returns a Win32 error code, 0 on success.
    /// </summary>
    public class LocalRegistryChangeProvider : IDisposable
    {
        /// <summary>
        /// Win32 codes returned to callers: ERROR_SUCCESS, ERROR_FILE_NOT_FOUND,
        /// ERROR_ACCESS_DENIED and ERROR_INVALID_PARAMETER.
        /// </summary>
        private const int ErrorSuccess = 0;
        private const int ErrorFileNotFound = 2;
        private const int ErrorAccessDenied = 5;
        private const int ErrorInvalidParameter = 87;
        private const string OwnKeysRoot = @"Software\";

        public int RegCreateKey(string rootKey, string key, long access)
        {
            return Execute(rootKey, root =>
            {
                // CreateSubKey also opens a key that already exists, so creating an existing key
                // returns 0; a null result is reported as access denied.
                using (var created = root.CreateSubKey(key))
                {
                    return created == null ? ErrorAccessDenied : ErrorSuccess;
                }
            });
        }

        public int RegSetValue(string rootKey, string key, string valueName, object data)
        {
            // Checked before Execute because RegistryKey.SetValue throws for a null value; the
            // registry value kind follows the .NET type of data.
            if (data == null)
                return ErrorInvalidParameter;

            return Execute(rootKey, root =>
            {
                // The key must already exist and is opened writable; this method never creates it.
                using (var subKey = root.OpenSubKey(key, true))
                {
                    if (subKey == null)
                        return ErrorFileNotFound;
                    // A null name addresses the key's default value.
                    subKey.SetValue(valueName ?? string.Empty, data);
                    return ErrorSuccess;
                }
            });
        }

        /// <summary>
        /// With ownKeysOnly, only values below "Software\" can be deleted.
        /// </summary>
        public int RegDeleteValue(string rootKey, string key, string valueName, bool ownKeysOnly)
        {
            // Checked before the root is resolved, so a rejected key gives 5 even when the root
            // name is unknown.
            if (ownKeysOnly && !IsOwnKey(key))
                return ErrorAccessDenied;

            return Execute(rootKey, root =>
            {
                using (var subKey = root.OpenSubKey(key, true))
                {
                    // A missing value is reported as 2 here, so the non-throwing DeleteValue below
                    // only runs on values that exist.
                    if (subKey == null || subKey.GetValue(valueName ?? string.Empty) == null)
                        return ErrorFileNotFound;
                    subKey.DeleteValue(valueName ?? string.Empty, false);
                    return ErrorSuccess;
                }
            });
        }

        /// <summary>
        /// Deletes the key with all sub keys; with ownKeysOnly, only keys below "Software\".
        /// </summary>
        public int RegDeleteKey(string rootKey, string key, bool ownKeysOnly)
        {
            if (ownKeysOnly && !IsOwnKey(key))
                return ErrorAccessDenied;

            return Execute(rootKey, root =>
            {
                // Opened read-only just to test that the key exists, and closed again before
                // DeleteSubKeyTree runs on it.
                using (var subKey = root.OpenSubKey(key))
                {
                    if (subKey == null)
                        return ErrorFileNotFound;
                }
                // false: no exception if the key is gone by now.
                root.DeleteSubKeyTree(key, false);
                return ErrorSuccess;
            });
        }

        public void Dispose()
        {
        }

        private static bool IsOwnKey(string key)
        {
            // Leading backslashes are ignored, and the key must reach below Software\ itself:
            // "\Software\App" passes (12 characters after trimming, more than 9), while
            // "Software\" and "Software" do not.
            return !string.IsNullOrEmpty(key) &&
                   key.TrimStart('\\').StartsWith(OwnKeysRoot, StringComparison.OrdinalIgnoreCase) &&
                   key.TrimStart('\\').Length > OwnKeysRoot.Length;
        }

        private static int Execute(string rootKey, Func<RegistryKey, int> action)
        {
            RegistryKey root;
            if (string.Equals(rootKey, RegistryConstants.HKEY_LOCAL_MACHINE, StringComparison.OrdinalIgnoreCase))
                root = Registry.LocalMachine;
            else if (string.Equals(rootKey, RegistryConstants.HKEY_CURRENT_USER, StringComparison.OrdinalIgnoreCase))
                root = Registry.CurrentUser;
            else
                return ErrorInvalidParameter;

            try
            {
                // Exceptions other than the three caught below pass to the caller.
                return action(root);
            }
            catch (UnauthorizedAccessException)
            {
                return ErrorAccessDenied;
            }
            catch (SecurityException)
            {
                return ErrorAccessDenied;
            }
            catch (IOException)
            {
                // An IOException is reported as access denied as well; it has no separate code.
                return ErrorAccessDenied;
            }
        }
    }
}

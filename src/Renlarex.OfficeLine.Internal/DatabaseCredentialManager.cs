/*
 * Stores and retrieves named secure values under a fixed registry subkey, reached through the
 * remote registry accessor of the configuration service. DatasourceKeyProvider is the public
 * entry: each method checks the calling assembly and then forwards to DatasourceKeyStorageAdapter.
 * The adapter checks that its own caller is internal and passes each call to the registry
 * accessor's secure-value methods together with a shared secret. That secret is read from the same
 * subkey and decrypted. On first use it is instead generated as a random GUID string, encrypted
 * and written back, so later calls read the stored one.
 */
using System;
using System.Diagnostics;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Security.Cryptography;

namespace Renlarex.OfficeLine.Internal
{
  [DebuggerStepThrough]
  [DebuggerNonUserCode]
  public sealed class DatasourceKeyProvider
  {
    /// <summary>
    /// NoInlining keeps this method as its own stack frame, so Assembly.GetCallingAssembly reports
    /// the assembly that really called it and not one that the JIT inlined it into; the other
    /// checked methods here use it for the same reason.
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool Exists(string name)
    {
      Protection.CheckIfAssemblyIsUnauthorized(Assembly.GetCallingAssembly(), 2);
      return DatasourceKeyStorageAdapter.Exists(name);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string Read(string name)
    {
      Protection.CheckIfAssemblyIsUnauthorized(Assembly.GetCallingAssembly(), 3);
      return DatasourceKeyStorageAdapter.Read(name);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void Write(string name, string value)
    {
      Protection.CheckIfAssemblyIsUnauthorized(Assembly.GetCallingAssembly(), 4);
      DatasourceKeyStorageAdapter.Write(name, value);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void Delete(string name)
    {
      Protection.CheckIfAssemblyIsUnauthorized(Assembly.GetCallingAssembly(), 5);
      DatasourceKeyStorageAdapter.Delete(name);
    }
  }
  [DebuggerStepThrough]
  [DebuggerNonUserCode]
  public sealed class DatasourceKeyStorageAdapter
  {
    private const string _subKey = "Security\\DatasourceKeys";

    /// <summary>
    /// Evaluated anew on every access, so each adapter call reads the registry value again and also
    /// pays for decryption, or for creation the first time.
    /// </summary>
    private static string Secret
    {
      get
      {
        ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 11);
        var remoteRegistry = RemoteRegistry;
        var subKey = _subKey;
        var valueName = string.Empty;
        var defaultValue = string.Empty;
        var encryptedSecret = remoteRegistry.QueryValueString(subKey, valueName, defaultValue);
        string secret;
        // A missing value and an empty value both fall through to the creation branch, because the
        // query returns the empty default in the first case.
        if (!string.IsNullOrEmpty(encryptedSecret))
        {
          secret = Protection.DecryptAuthenticationSecret(encryptedSecret);
        }
        else
        {
          // The 16 random bytes fill a GUID exactly, and the "D" format turns it into 32 hex
          // digits in groups of 8-4-4-4-12 joined by hyphens, a 36-character secret.
          var randomBytes = new byte[16];
          using (var rng = RandomNumberGenerator.Create())
          {
            rng.GetBytes(randomBytes);
          }
          var guid = new Guid(randomBytes);
          secret = guid.ToString("D");
          encryptedSecret = Protection.EncryptAuthenticationSecret(secret);
          // The secret is stored encrypted, so the next read takes the decrypt branch and gets the
          // same plain secret back.
          RemoteRegistry.SetValue(_subKey, string.Empty, encryptedSecret);
        }
        return secret;
      }
    }

    /// <summary>
    /// Cast on every access; an accessor of any other type raises InvalidCastException here.
    /// </summary>
    private static Renlarex.Core.Settings.RemoteRegistryAccess RemoteRegistry => (Renlarex.Core.Settings.RemoteRegistryAccess)Renlarex.Settings.OfficeLine.ConfigurationService.ConfigurationAccess.RemoteRegistry;

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool Exists(string name)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 7);
      return RemoteRegistry.SecureValueExists(_subKey, name, Secret, string.Empty);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static string Read(string name)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 8);
      return RemoteRegistry.QuerySecureValueString(_subKey, name, Secret, string.Empty);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Write(string name, string value)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 9);
      RemoteRegistry.SetSecureValue(_subKey, name, Secret, value, string.Empty);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Delete(string name)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 10);
      RemoteRegistry.DeleteSecureValue(_subKey, name, Secret, string.Empty);
    }
  }
}

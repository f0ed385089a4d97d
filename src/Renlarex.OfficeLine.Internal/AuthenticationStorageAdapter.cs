/*
 * Persists one hash per login name under a single remote registry subkey, passing a shared secret
 * into each secure-value call. The secret is stored encrypted as the subkey's empty-named value.
 * The first read that finds it missing creates a new GUID, encrypts it and saves it, and every
 * later read decrypts the stored one. Each entry point first requires its caller to be this same
 * assembly and reports its own caller code on failure.
 */
namespace Renlarex.OfficeLine.Internal
{
  using System;
  using System.Diagnostics;
  using System.Reflection;
  using System.Runtime.CompilerServices;
  using Renlarex.Core.Settings;
  using static Renlarex.Settings.OfficeLine.ConfigurationService;

  [DebuggerNonUserCode, DebuggerStepThrough]
  public sealed class AuthenticationStorageAdapter
  {
    private static string Secret
    {
      get
      {
        // Its callers are this class's own methods, so the internal-call check passes for them.
        ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 6);

        var hash = string.Empty;

        var registry = RemoteRegistry;
        const string subKey = _subKey;

        // The secret is re-read and, when present, decrypted on every access; nothing is cached
        // between calls.
        var value = registry.QueryValueString(subKey, string.Empty, string.Empty);

        if (!string.IsNullOrEmpty(value))
        {
          hash = Protection.DecryptAuthenticationSecret(value);
        }
        else
        {
          // On first use a GUID in "D" form (36 characters with hyphens) becomes the secret, and
          // only its encrypted form reaches the registry.
          hash = Guid.NewGuid().ToString("D");
          value = Protection.EncryptAuthenticationSecret(hash);

          RemoteRegistry.SetValue(_subKey, string.Empty, value);
        }

        return hash;
      }
    }

    /// <summary>
    /// The secret and every login entry share this subkey; the secret sits under the empty value
    /// name and entries under their login names.
    /// </summary>
    private const string _subKey = @"Security\Authentication";

    private static RemoteRegistryAccess RemoteRegistry => (RemoteRegistryAccess)ConfigurationAccess.RemoteRegistry;

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool Exists(string name)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 1);

      return RemoteRegistry.SecureValueExists(_subKey, name, Secret, string.Empty);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static string Read(string name)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 2);

      return RemoteRegistry.QuerySecureValueString(_subKey, name, Secret, string.Empty);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Write(string name, string hash)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 3);

      RemoteRegistry.SetSecureValue(_subKey, name, Secret, hash, string.Empty);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void Delete(string name)
    {
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 4);

      RemoteRegistry.DeleteSecureValue(_subKey, name, Secret);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static bool TryWrite(string name, string hash)
    {
      // The internal-call check sits outside the try, so an authorization failure still throws,
      // while any registry or secret failure becomes false.
      ProtectedMethodProvider.CheckInternalCall(Assembly.GetCallingAssembly(), 5);

      try
      {
        RemoteRegistry.SetSecureValue(_subKey, name, Secret, hash, string.Empty);
        return true;
      }
      catch (Exception)
      {
        return false;
      }
    }
  }
}

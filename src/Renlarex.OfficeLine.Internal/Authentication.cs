/*
 * Keeps name and password logins as stored hashes. Login, CreateLogin and AlterLogin turn a
 * credential into a hash through the shared protected method provider. They then compare that hash
 * with, or write it through, AuthenticationStorageAdapter, and LoginExists guards both paths.
 * DestroyLogin deletes an entry after an authorization check. The public methods are NoInlining so
 * that Assembly.GetCallingAssembly names the outside caller, and that caller's assembly is passed
 * on into the hash.
 */
namespace Renlarex.OfficeLine.Internal
{
  using System;
  using System.Diagnostics;
  using System.Reflection;
  using System.Runtime.CompilerServices;
  using Renlarex.Core.Tools;

  [DebuggerNonUserCode, DebuggerStepThrough]
  public sealed class Authentication
  {
    [MethodImpl(MethodImplOptions.NoInlining)]
    private static string GenerateHash(string name, string password, Assembly callingAssembly)
    {
      // Throws before any hash is built when the caller's public key differs from this assembly's.
      Protection.CheckPublicKeyToken(callingAssembly);
      // Only the hash input is lower-cased, so "Admin" and "admin" hash alike, while storage
      // lookups still use the name exactly as given.
      var result = ProtectionServiceFactory
        .Instance
        .GetProtectedMethodProvider()
        .GenerateAuthenticationHash(callingAssembly, name.ToLowerInvariant(), password);

      return result;
    }

    private static void ValidateCredential(NamePasswordCredential credential)
    {
      if (credential == null)
      {
        throw new ArgumentNullException("credential");
      }

      if (credential.NameIsEmpty)
      {
        throw new ArgumentNullException("credential.Name");
      }
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool Login(NamePasswordCredential credential)
    {
      ValidateCredential(credential);

      // An unknown or empty name yields false instead of an exception.
      if (!LoginExists(credential.Name))
      {
        return false;
      }

      var hash = AuthenticationStorageAdapter.Read(credential.Name);
      var passwordHash = GenerateHash(credential.Name, credential.Password, Assembly.GetCallingAssembly());

      return StringHelper.AreEqual(passwordHash, hash, false);
    }
    
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool LoginExists(string name)
    {
      if (String.IsNullOrEmpty(name))
      {
        return false;
      }

      return AuthenticationStorageAdapter.Exists(name);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool CreateLogin(NamePasswordCredential credential)
    {
      ValidateCredential(credential);

      if (LoginExists(credential.Name))
      {
        return false;
      }

      // An existing name already returned false above without writing. A failing write also ends
      // as false, because TryWrite swallows the exception.
      return AuthenticationStorageAdapter.TryWrite(
          credential.Name,
          GenerateHash(credential.Name, credential.Password, Assembly.GetCallingAssembly()));
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void DestroyLogin(NamePasswordCredential credential)
    {
      Protection.CheckIfAssemblyIsUnauthorized(Assembly.GetCallingAssembly(), 1);

      AuthenticationStorageAdapter.Delete(credential.Name);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool AlterLogin(string name, string password, string newPassword)
    {
      // Because Login is called from here, the assembly it passes to GenerateHash is this one
      // rather than AlterLogin's caller.
      if (!Login(new NamePasswordCredential(name, password)))
      {
        return false;
      }

      return AuthenticationStorageAdapter.TryWrite(
        name,
        GenerateHash(name, newPassword, Assembly.GetCallingAssembly()));
    }
  }
}

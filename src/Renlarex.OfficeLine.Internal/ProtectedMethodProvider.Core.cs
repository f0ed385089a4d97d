// Stand-in for the protected core of 006: the native protected-methods library and the protected
// core assembly, which are not in the tree. It encrypts, decrypts and hashes nothing and finds no
// credential; only the managed half (Bin folder check, user manager, life cycle) works.
namespace Renlarex.OfficeLine.Internal
{
  using System;
  using System.IO;
  using System.Reflection;
  using Renlarex.Core.Tools;
  using Renlarex.OfficeLine.Data;
  using Renlarex.OfficeLine.Data.Configuration;
  using static Renlarex.Settings.OfficeLine.ConfigurationService;

  /// <summary>
  /// Opaque block of the native protected methods; only the native library knows its layout.
  /// </summary>
  internal struct ProtectedMethods
  {
  }

  /// <summary>
  /// Opaque native logger that the native protected methods write to.
  /// </summary>
  internal struct ProtectCodeLogger
  {
  }

  /// <summary>
  /// The managed half of the provider. The native protected-methods library and the protected core
  /// assembly do not ship with this tree, so nothing is encrypted, decrypted or hashed here: those
  /// calls refuse with the exception the native core raises for a broken installation, and the
  /// credential lookups find no credential (null), which their callers already handle as a failed
  /// login. What is managed here: the Bin folder check, the choice of the user manager and the
  /// provider's own life cycle.
  /// </summary>
  public sealed partial class ProtectedMethodProvider
  {
    #region Native library
    private void LoadNativeLibraries()
    {
      // The native protected-methods library is not installed; the provider runs without it.
      areNativeLibrariesLoaded = false;
    }

    private unsafe void* NativeAllocate(uint size)
    {
      // Without the native library there is no block to construct, so none is allocated.
      return null;
    }

    private unsafe void NativeFree(void* memory, uint size)
    {
    }

    private unsafe ProtectCodeLogger* CreateProtectedCodeLogger()
    {
      return null;
    }

    private unsafe void DestroyProtectedCodeLogger(ProtectCodeLogger* logger)
    {
    }

    private unsafe ProtectedMethods* ConstructProtectedMethods(ProtectedMethods* memory, ProtectCodeLogger* logger, int licenseStatus)
    {
      throw NativeCoreMissing("ConstructProtectedMethods");
    }

    private unsafe void DestructProtectedMethods(ProtectedMethods* protectedMethods)
    {
    }

    private Exception NativeCoreMissing(string functionName)
    {
      return SecurityExceptionManager.GetUnauthorizedCodeAccessExceptionFormNativeCore(
        string.Format("{0}: Die geschützten Methoden sind nicht installiert.", functionName));
    }
    #endregion

    #region Managed methods
    internal bool IsOfficeLineBin(string assemblyFile)
    {
      // The product's Bin folder is the folder this assembly was loaded from. An assembly without a
      // file (loaded from memory) lies in no folder.
      if (string.IsNullOrEmpty(assemblyFile))
      {
        return false;
      }

      var binFolder = Path.GetDirectoryName(Assembly.GetExecutingAssembly().Location);
      var fileFolder = Path.GetDirectoryName(Path.GetFullPath(assemblyFile));

      return string.Equals(fileFolder, binFolder, StringComparison.OrdinalIgnoreCase);
    }

    internal ISecureDatabaseUserManager GetSecureDatabaseUserManager()
    {
      // The online edition (SOOE) gets its credentials from the credential service; on premise
      // they come from the protected core.
      if (_secureDatabaseUserManager == null)
      {
        _secureDatabaseUserManager = CommonSettings.IsSOOE
          ? (ISecureDatabaseUserManager)new SecureDatabaseUserManagerProxy()
          : new SecureDatabaseUserManagerRegistry();
      }

      return _secureDatabaseUserManager;
    }

    internal Assembly GetProtectedCore(string callerLocation)
    {
      throw NativeCoreMissing("GetProtectedCore");
    }
    #endregion

    #region Protected core (not installed)
    internal string EncryptConnectionInfo(Assembly assembly, string connectionInfo, string userName)
    {
      throw NativeCoreMissing("EncryptConnectionInfo");
    }

    internal string DecryptConnectionInfo(Assembly assembly, string data, string userName)
    {
      throw NativeCoreMissing("DecryptConnectionInfo");
    }

    internal string EncryptVersion(Assembly assembly, string currentVersion)
    {
      throw NativeCoreMissing("EncryptVersion");
    }

    internal string DecryptVersion(Assembly assembly, string currentVersion)
    {
      throw NativeCoreMissing("DecryptVersion");
    }

    internal string EncryptTicket(Assembly assembly, string password, string signInName)
    {
      throw NativeCoreMissing("EncryptTicket");
    }

    internal string DecryptTicket(Assembly assembly, string password, string signInName)
    {
      throw NativeCoreMissing("DecryptTicket");
    }

    internal string EncryptAuthenticationSecret(Assembly assembly, string authenticationSecret)
    {
      throw NativeCoreMissing("EncryptAuthenticationSecret");
    }

    internal string DecryptAuthenticationSecret(Assembly assembly, string authenticationSecret)
    {
      throw NativeCoreMissing("DecryptAuthenticationSecret");
    }

    internal string GenerateAuthenticationHash(Assembly assembly, string name, string password)
    {
      throw NativeCoreMissing("GenerateAuthenticationHash");
    }

    internal string EncryptCodeSecurity(Assembly assembly, string codeSecurityString, string serviceName)
    {
      throw NativeCoreMissing("EncryptCodeSecurity");
    }

    internal string DecryptCodeSecurity(Assembly assembly, string codeSecurityString, string serviceName)
    {
      throw NativeCoreMissing("DecryptCodeSecurity");
    }

    internal string EncryptUiConnectionInfo(Assembly assembly, string info, string salt)
    {
      throw NativeCoreMissing("EncryptUiConnectionInfo");
    }

    internal string DecryptUiConnectionInfo(Assembly assembly, string info, string salt)
    {
      throw NativeCoreMissing("DecryptUiConnectionInfo");
    }

    internal NamePasswordCredential EncryptProvisioningCredentials(Assembly assembly, string name, string password)
    {
      throw NativeCoreMissing("EncryptProvisioningCredentials");
    }

    internal NamePasswordCredential DecryptProvisioningCredentials(Assembly assembly, string name, string password)
    {
      throw NativeCoreMissing("DecryptProvisioningCredentials");
    }

    // The Try variants give null instead of a value they cannot produce.
    internal string TryEncryptWebShop(Assembly assembly, string value)
    {
      return null;
    }

    internal string TryDecryptWebShop(Assembly assembly, string value)
    {
      return null;
    }

    internal string TryEncryptDropBox(Assembly assembly, string value, IDataSourceSettings sourceConfiguration)
    {
      return null;
    }

    internal string TryDecryptDropBox(Assembly assembly, string value, IDataSourceSettings sourceConfiguration)
    {
      return null;
    }

    // The credentials are kept by the protected core; without it there is none to hand out.
    internal NamePasswordCredential HandleGlobalDeviceCredential(Assembly assembly, NamePasswordCredential credential)
    {
      return null;
    }

    internal NamePasswordCredential GetMainDeviceAdminCredential(Assembly assembly, IGenericConnection currentConnection)
    {
      return null;
    }

    internal NamePasswordCredential GetInternalUserCredential(Assembly assembly, IGenericDevice device, NamePasswordCredential sourceCredential)
    {
      return null;
    }

    internal NamePasswordCredential GetDefaultUserCredential(Assembly assembly, string datasourceName)
    {
      return null;
    }

    internal NamePasswordCredential GetDefaultUserCredentialFromCache(Assembly assembly, string datasourceName)
    {
      return null;
    }

    internal bool TrySaveDefaultUserCredentialIntoCache(Assembly assembly, NamePasswordCredential credential, string datasourceName)
    {
      return false;
    }

    internal void DeleteDefaultUserCredentialCache(string datasourceName)
    {
      // Nothing is cached, so there is nothing to delete.
    }

    internal bool ShouldValidateMetadataLicenseInfo(Assembly assembly, IDataSourceSettings sourceConfiguration)
    {
      // The stored marker (Options\MetaDataInfo) is protected and cannot be read here, so the
      // metadata licence is validated on every open.
      return true;
    }

    internal void UpdateMetadataLicenseInfo(Assembly assembly, IDataSourceSettings sourceConfiguration)
    {
      // Without the protected core no marker can be written; the next open validates again.
    }
    #endregion
  }
}

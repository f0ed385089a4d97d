/*
 * Owns the native state behind the protected operations: it loads native libraries, creates a code
 * logger and constructs a ProtectedMethods block in natively allocated memory, passing the system
 * license status. Construction is limited to callers in this assembly, and
 * ProtectionServiceFactory builds the instances. Disposing closes the secure database user manager
 * and frees the native block and logger once; the finalizer frees only the native parts.
 * CheckInternalCall is shared across this assembly and rejects any caller whose full assembly name
 * differs from this one's.
 */
namespace Renlarex.OfficeLine.Internal
{
  using System;
  using System.Diagnostics;
  using System.Diagnostics.CodeAnalysis;
  using System.Globalization;
  using System.Reflection;
  using System.Runtime.CompilerServices;
  using Renlarex.Core.Settings;
  using Renlarex.Core.Tools;
  using Renlarex.Core.UnifiedExceptionHandling;
  using Renlarex.Licensing.OfficeLine;
  using Renlarex.OfficeLine.Data;
  using Renlarex.OfficeLine.Data.Configuration;
  using Renlarex.OfficeLine.Data.DBSecurity;
  using Renlarex.OfficeLine.Shared;
  using static Renlarex.Settings.OfficeLine.ConfigurationService;
  using System.Runtime.ExceptionServices;
  using static Renlarex.Core.UnifiedExceptionHandling.ExceptionManager;

  [DebuggerNonUserCode, DebuggerStepThrough]
  public sealed partial class ProtectedMethodProvider : IDisposable
  {
    private bool _isDisposed;
    #region Konstruktoren / Destruktor
    private const string _metaDataLicenseInfoValueName = "MetaDataInfo";
    private const string _metaDataLicenseInfoSubKey = "Options";
    private const string _defauftUserKeySuffix = "_K";
    private const string _defauftUserNameSuffix = "_N";
    /// <summary>
    /// The same byte count goes to NativeAllocate and NativeFree, so the two must stay in step.
    /// </summary>
    private const uint _protectedMethodsSize = 20;

    private bool areNativeLibrariesLoaded;
    private unsafe ProtectedMethods* _protectedMethods;
    private unsafe ProtectCodeLogger* _protectCodeLogger;
    private Assembly _pretectedCore;
    private ISecureDatabaseUserManager _secureDatabaseUserManager;

    private void HandleNativeExceptions(string functionName)
    {
      ReportEvent(EntryTypes.Error, $"{functionName}: Nicht abgefangener nativer Fehler.");
    }

    private void HandleNetExceptions(string functionName, Exception ex)
    {
      ReportEvent(EntryTypes.Error, $"{functionName}: {ex.ToString()}");
    }

    private static RemoteRegistryAccess RemoteRegistry => (RemoteRegistryAccess)ConfigurationAccess.RemoteRegistry;
    
    /// <summary>
    /// Class constructor.
    /// </summary>
    internal unsafe ProtectedMethodProvider()
    {
      CheckInternalCall(Assembly.GetCallingAssembly(), 12);
      LoadNativeLibraries();

      // The logger is created first because the construct call takes it as an argument.
      _protectCodeLogger = CreateProtectedCodeLogger();

      unsafe
      {
        var protectedMethodsMemory = (ProtectedMethods*)NativeAllocate(_protectedMethodsSize);
        bool protectedMethodsMemoryInitialized = false;
        try
        {
          // A null allocation leaves _protectedMethods null with nothing constructed, and the
          // later free path skips a null block.
          _protectedMethods = protectedMethodsMemory != null
            ? ConstructProtectedMethods(protectedMethodsMemory, _protectCodeLogger, (int)LicenseService.LicenseInfo.GetLicense(ApplicationToken.System).Status)
            : null;
          protectedMethodsMemoryInitialized = true;
        }
        finally
        {
          // The block is freed here only if the license lookup or the native construct threw, so
          // it does not outlive the failed constructor while the exception continues.
          if (!protectedMethodsMemoryInitialized)
          {
            NativeFree(protectedMethodsMemory, _protectedMethodsSize);
          }
        }
      }
    }
    /// <summary>
    /// Das private interne Destruktor
    /// </summary>
    ~ProtectedMethodProvider()
    {
      // Runs only if Dispose() was never called, and then frees only native resources, leaving the
      // managed user manager alone.
      Dispose(false);
    }

    unsafe private void FreeNativeResources()
    {
      var protectedMethods = _protectedMethods;
      if (protectedMethods != null)
      {
        DestructProtectedMethods(protectedMethods);
        NativeFree(protectedMethods, _protectedMethodsSize);
      }
      DestroyProtectedCodeLogger(_protectCodeLogger);
    }

    private void Freeze()
    {
      // Makes repeated Dispose calls a no-op once native memory has been released.
      if (_isDisposed)
      {
        return;
      }

      CloseSecureDatabaseUserManager();
      FreeNativeResources();
      _isDisposed = true;
    }
        
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void CheckInternalCall(Assembly callingAssembly, int callerCode)
    {
      // Full names include version, culture and public key token, so an assembly with the same
      // simple name but a different version fails as well.
      if (String.Compare(callingAssembly.GetName().FullName, Assembly.GetExecutingAssembly().GetName().FullName) != 0)
      {
        throw SecurityExceptionManager.GetUnauthorizedCodeAccessException(callingAssembly.GetName().FullName, "Aufruf über Reflection", callerCode);
      }
    }

    internal string GetInternalUserName(string userName)
    {
      if (String.IsNullOrEmpty(userName))
      {
        throw new ArgumentNullException("userName");
      }
      var result = "_OLSys_" + userName.Replace(@"\", @"_").ToUpper(CultureInfo.InvariantCulture);

      return result;
    }


    [MethodImpl(MethodImplOptions.NoInlining)]
    internal NamePasswordCredential CreateDefaultUserCredentials(Assembly assembly, IGenericDevice device)
    {
      var dataSourceId = device.SourceConfiguration.Name;
      var guid = Guid.NewGuid();

      // Each call stores a freshly generated GUID as the key of that data source before the
      // credential is read back for it.
      DatasourceKeyProvider.Write(dataSourceId, guid.ToString());

      return GetDefaultUserCredential(assembly, dataSourceId);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal void CloseSecureDatabaseUserManager()
    {
      var closeSecureDatabaseUserManager = _secureDatabaseUserManager;
      if (closeSecureDatabaseUserManager != null)
      {
        closeSecureDatabaseUserManager.Dispose();
        // Clearing the field makes a second close a no-op.
        _secureDatabaseUserManager = default(ISecureDatabaseUserManager);
      }
    }
    #endregion

    #region IDisposable Members
    [HandleProcessCorruptedStateExceptions]
    protected void Dispose(bool disposing)
    {
      // If you need thread safety, use a lock around these  
      // operations, as well as in your methods that use the resource. 
      if (disposing)
      {
        Freeze();
      }
      else
      {
        // The finalizer path touches no managed objects, only the native block and the logger.
        FreeNativeResources();
      }
    }
    /// <summary>
    /// Die externe Destruktormethode
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      // Stops the finalizer from freeing the native block a second time.
      GC.SuppressFinalize(this);
    }
    #endregion
  }
}

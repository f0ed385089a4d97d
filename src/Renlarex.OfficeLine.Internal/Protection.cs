/*
 * Offers the protected operations as static methods that check their caller and then forward to
 * the single ProtectedMethodProvider held by ProtectionServiceFactory.Instance. Most forwarders
 * require the caller's public key to match this assembly's. They pass the caller's assembly as the
 * first argument so the provider sees who asked. GetSecureDatabaseUserManager additionally
 * requires the caller's file to lie in the bin folder. The methods are NoInlining because inlining
 * would let Assembly.GetCallingAssembly report a different assembly.
 * CloseSecureDatabaseUserManager disposes the whole provider, and the next forwarded call builds a
 * fresh one.
 */
namespace Renlarex.OfficeLine.Internal
{
  using System;
  using System.Diagnostics;
  using System.Globalization;
  using System.Reflection;
  using System.Runtime.CompilerServices;
  using Renlarex.Core.Tools;
  using Renlarex.OfficeLine.Data;
  using Renlarex.OfficeLine.Data.Configuration;
  using Renlarex.OfficeLine.Data.DBSecurity;

  [DebuggerNonUserCode, DebuggerStepThrough]
  public sealed class Protection
  {
    #region Query Methods
    /// <summary>
    /// Jegliche Prüfung der Assemblen erfolgt anhand des Public Key Tokens.
    /// Es wird geprüft, ob der Public Key der aufrufenden Assembly
    /// mit dem der ausführenden Assembly übereinstimmt.
    /// </summary>
    /// <param name="callingAssembly"></param>
    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void CheckPublicKeyToken(Assembly callingAssembly)
    {
      // Despite the method name, the whole public key is compared byte by byte, not the shorter
      // token; keys of different lengths fail at once.
      var isToken = true;
      var token1 = callingAssembly.GetName().GetPublicKey();
      var token2 = Assembly.GetExecutingAssembly().GetName().GetPublicKey();
      var length = token2.Length;

      if (token1.Length == length)
      {
        // The loop uses &= with no early exit, so every byte is visited even after a mismatch, and
        // isToken ends true only if all pairs match.
        for (int i = 0; i <= token2.Length - 1; i++)
        {
          isToken &= token1[i] == token2[i];
        }
      }
      else
      {
        isToken = false;
      }

      if (!isToken)
      {
        // Caller code 0 marks this check in the exception, whereas CheckIfAssemblyIsUnauthorized
        // passes its own caller code.
        throw SecurityExceptionManager.GetUnauthorizedCodeAccessException(callingAssembly.GetName().FullName, "Forbidden function call. Reason: 'PublicKeyToken'", 0);
      }
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    internal static void CheckIfAssemblyIsUnauthorized(Assembly assemblyFile, int callerCode)
    {
      // The key check runs first, so a foreign assembly fails with code 0 before its file location
      // is examined. Only a matching key reaches the bin-folder test, which fails with the given
      // caller code.
      CheckPublicKeyToken(assemblyFile);
      if (!IsOfficeLineBin(assemblyFile.Location))
      {
        throw SecurityExceptionManager.GetUnauthorizedCodeAccessException(assemblyFile.GetName().FullName, "Forbidden function call. Reason: 'Strong Name oder Herstellerzertifikat'", callerCode);
      }
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool LoadProtectedCoreTest()
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // Loads the protected core assembly by passing the caller's file location to the provider,
      // then looks up a fixed type by name.
      var protectionCoreAssembly = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetProtectedCore(Assembly.GetCallingAssembly().Location);

      var type = protectionCoreAssembly.GetType("Renlarex.OfficeLine.ObfuscatedLibMock.ObfuscatedMockClass");

      // Invokes the public static method case-insensitively with no arguments. A null return
      // becomes an empty string through Convert.ToString, while a missing type leaves type null
      // and throws here.
      var result = Convert.ToString(type.InvokeMember("HowYouAre", BindingFlags.Static | BindingFlags.Public | BindingFlags.InvokeMethod | BindingFlags.IgnoreCase, default(Binder), default(object), default(object[]), CultureInfo.InvariantCulture));

      // Only an exact ordinal match of the expected text counts as success.
      return result == "I'm Obfuscated Test!";
    }

    /// <summary>
    /// Prüft ob die übergebene Assembly im .\<OfficeLINE>\Bin liegt.
    /// </summary>
    /// <param name="assemblyFile">Dateiname der Assembly.</param>
    /// <returns>Ergebnis ob die Datei im Bin Ordner liegt.</returns>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool IsOfficeLineBin(string assemblyFile)
    {
      var getProtectedService = ProtectionServiceFactory.Instance.GetProtectedMethodProvider();
      var ret = getProtectedService.IsOfficeLineBin(assemblyFile);

      return ret;
    }


    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string GetInternalUserName(string userName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // The provider method throws ArgumentNullException for a null or empty name; otherwise "a\b"
      // comes back as "_OLSys_A_B".
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetInternalUserName(userName);

      return ret;
    }


    /// <summary>
    /// Verschlüsselt den Datenbank KlaetxunxInformationsstring
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string EncryptConnectionInfo(string connectionInfo, string userName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // GetCallingAssembly is read again here, and thanks to NoInlining it names the same caller
      // that just passed the key check.
      string ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptConnectionInfo(Assembly.GetCallingAssembly(), connectionInfo, userName);
      return ret;
    }

    /// <summary>
    /// Entschlüsselt den Datenbank Klaetxunxinformationsstring
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string DecryptConnectionInfo(string data, string userName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptConnectionInfo(Assembly.GetCallingAssembly(), data, userName);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string EncryptVersion(string currentVersion)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      string ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptVersion(Assembly.GetCallingAssembly(), currentVersion);
      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string DecryptVersion(string currentVersion)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptVersion(Assembly.GetCallingAssembly(), currentVersion);

      return ret;
    }

    /// <summary>
    /// Verschlüsselt das Datenbankpasswort
    /// </summary>
    /// <param name="signInName" type="String">
    ///     <para>
    ///          Benutzer Name, der für den Login gebraucht wird
    ///     </para>
    /// </param>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string EncryptTicket(string password, string signInName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // Both ticket methods take the sign-in name next to the password and pass the caller's
      // assembly as the first argument.
      string ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptTicket(Assembly.GetCallingAssembly(), password, signInName);
      return ret;
    }

    /// <summary>
    /// Entschlüsselt das Datenbankpasswort
    /// </summary>
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string DecryptTicket(string password, string signInName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptTicket(Assembly.GetCallingAssembly(), password, signInName);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static NamePasswordCredential HandleGlobalDeviceCredential(NamePasswordCredential credential)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // The incoming credential goes to the provider as is, and whatever credential the provider
      // yields is returned.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().HandleGlobalDeviceCredential(Assembly.GetCallingAssembly(), credential);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static NamePasswordCredential GetMainDeviceAdminCredential(IGenericConnection currentConnection)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // Takes the current connection rather than a device, unlike GetInternalUserCredential below.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetMainDeviceAdminCredential(Assembly.GetCallingAssembly(), currentConnection);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static NamePasswordCredential GetInternalUserCredential(IGenericDevice device, NamePasswordCredential sourceCredential)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetInternalUserCredential(Assembly.GetCallingAssembly(), device, sourceCredential);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string EncryptAuthenticationSecret(string authenticationSecret)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // AuthenticationStorageAdapter uses this pair for its registry secret: it encrypts when a
      // new secret is created and decrypts on every later read.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptAuthenticationSecret(Assembly.GetCallingAssembly(), authenticationSecret);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string DecryptAuthenticationSecret(string authenticationSecret)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptAuthenticationSecret(Assembly.GetCallingAssembly(), authenticationSecret);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string DecryptCodeSecurity(string codeSecurityString, string serviceName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // The service name travels with the string in both directions of this pair.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptCodeSecurity(Assembly.GetCallingAssembly(), codeSecurityString, serviceName);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string EncryptCodeSecurity(string codeSecurityString, string serviceName)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptCodeSecurity(Assembly.GetCallingAssembly(), codeSecurityString, serviceName);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string TryEncryptWebShop(string value)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().TryEncryptWebShop(Assembly.GetCallingAssembly(), value);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string TryDecryptWebShop(string value)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().TryDecryptWebShop(Assembly.GetCallingAssembly(), value);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string TryDecryptDropBox(string value, IDataSourceSettings sourceConfiguration)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // The data source settings go to the provider along with the value, in both directions of
      // this pair.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().TryDecryptDropBox(Assembly.GetCallingAssembly(), value, sourceConfiguration);

      return ret;
    }
    
    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string TryEncryptDropBox(string value, IDataSourceSettings sourceConfiguration)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().TryEncryptDropBox(Assembly.GetCallingAssembly(), value, sourceConfiguration);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static NamePasswordCredential EncryptProvisioningCredentials(string name, string password)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // Name and password are handled together and come back as one NamePasswordCredential rather
      // than as strings.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptProvisioningCredentials(Assembly.GetCallingAssembly(), name, password);

      return ret;
    }
    

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static NamePasswordCredential DecryptProvisioningCredentials(string name, string password)
    {
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptProvisioningCredentials(Assembly.GetCallingAssembly(), name, password);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static ISecureDatabaseUserManager GetSecureDatabaseUserManager()
    {
      // Uses the stricter check with caller code 6, so besides the public key the caller's file
      // must lie in the bin folder.
      CheckIfAssemblyIsUnauthorized(Assembly.GetCallingAssembly(), 6);

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().GetSecureDatabaseUserManager();

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static bool ShouldValidateMetadataLicenseInfo(IDataSourceSettings sourceConfiguration)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var result = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().ShouldValidateMetadataLicenseInfo(Assembly.GetCallingAssembly(), sourceConfiguration);


      return result;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void UpdateMetadataLicenseInfo(IDataSourceSettings sourceConfiguration)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // Returns nothing, so any failure can only surface as an exception from the provider.
      ProtectionServiceFactory.Instance.GetProtectedMethodProvider().UpdateMetadataLicenseInfo(Assembly.GetCallingAssembly(), sourceConfiguration);
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string DecryptUiConnectionInfo(string info, string salt)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      // The salt goes with the info in both UI connection methods, alongside the caller's
      // assembly.
      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().DecryptUiConnectionInfo(Assembly.GetCallingAssembly(), info, salt);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static string EncryptUiConnectionInfo(string info, string salt)
    {
      CheckPublicKeyToken(Assembly.GetCallingAssembly());

      var ret = ProtectionServiceFactory.Instance.GetProtectedMethodProvider().EncryptUiConnectionInfo(Assembly.GetCallingAssembly(), info, salt);

      return ret;
    }

    [MethodImpl(MethodImplOptions.NoInlining)]
    public static void CloseSecureDatabaseUserManager()
    {
      // Frees the whole provider, including its native block and logger, not just the user
      // manager; any later Protection call builds a new provider.
      ProtectionServiceFactory.Instance.FreeProtectedMethodProvider();
    }
    #endregion
  }
}

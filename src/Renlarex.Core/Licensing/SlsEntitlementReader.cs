/*
 * Wraps a native license library, reached through SafeNativeMethods, behind an integer handle.
 * Open creates the handle and sets the customer, software and multi-user service properties. It
 * then has the library retrieve and load the entitlement, reads the license XML, keeps it in a
 * LicenseDataStorageString and writes it back as the Source property. After that, the string,
 * constraint, property and Execute methods query the same handle; on failure they read the error
 * text and code from it, and the Try forms swallow any exception. Close, Dispose and the finalizer
 * release the handle.
 */
using System;
using System.Security.Permissions;
using System.Text;
using Renlarex.Core.Logging;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Licensing
{
  public class SlsEntitlementReader : IDisposable
  {
    /// <summary>
    /// Object and property names passed to the native library as name or parameter arguments.
    /// </summary>
    internal const string LicenseInfoObject = "LicenseInfo";
    private const string LicensePropertySource = "Source";
    private const string SLSPropertyCustomer = "SLS.Customer";
    private const string SLSPropertySoftware = "SLS.Software";
    internal const string SLSPropertyMultiUserServiceName = "MultiUserService.Name";
    private const string SLSPropertySetLicense = "SLS.SetLicense";
    private const string SLSPropertyErrorText = "SLS.ErrorText";
    private const string SLSPropertyErrorCode = "SLS.ErrorCode";
    private const string SLSPropertySageLicense = "SLS.SageLicense";
    private const string SLSPropertyConstraint = "SLS.Constraint";
    private const string SLSPropertyValue = "Value";
    private const string SLSPropertyEnforcementLevel = "EnforcementLevel";
    private const string SLSProperty = "SLS.Property";
    private const string SLSRetrieveFullLicense = "SLS.RetrieveFullLicense";

    bool _disposed;
    /// <summary>
    /// Zero means no handle; IsOpen is true only for positive values, and Close resets it to zero.
    /// </summary>
    int _licenseHandle;
    /// <summary>
    /// Assigned only in Open, so Open must run before any method that logs.
    /// </summary>
    ILogger _logger;
    /// <summary>
    /// Set only at the end of a successful Open, so it stays null until then.
    /// </summary>
    ILicenseDataStorage _sageLicense;

    internal SlsEntitlementReader()
    {
    }

    /// <summary>
    /// Each step builds on the previous one on the same handle. Every checked failure after the
    /// handle exists closes it before throwing, so a failed Open leaves IsOpen false.
    /// </summary>
    internal void Open(string customerId, string multiUserServiceName, string serialNumber, string productName, string productVersion)
    {
      // Empty strings count as missing and also raise ArgumentNullException.
      if(string.IsNullOrEmpty(customerId)) throw new ArgumentNullException("customerId");
      if(string.IsNullOrEmpty(multiUserServiceName)) throw new ArgumentNullException("multiUserServiceName");
      if(string.IsNullOrEmpty(serialNumber)) throw new ArgumentNullException("serialNumber");
      if(string.IsNullOrEmpty(productName)) throw new ArgumentNullException("productName");
      if(string.IsNullOrEmpty(productVersion)) throw new ArgumentNullException("productVersion");

      _logger = TraceLog.Logger.InContext("SlsEntitlementReader");

      _licenseHandle = SafeNativeMethods.Create(LicenseInfoObject);
      // Create returning zero means no handle exists, so nothing has to be released before
      // throwing.
      if(_licenseHandle == 0)
      {
        _logger.LogError("Erzeuge LicenseHandle: Fehler [{0}]", LicenseInfoObject);
        throw new LicenseAccessException(Properties.Resources.LicenseExeptionMessageLibraryAccessFailed);
      }
      else
        _logger.LogVerbose("Erzeuge LicenseHandle: {0} [{1}]", _licenseHandle, LicenseInfoObject);

      SafeNativeMethods.Set(_licenseHandle, SLSPropertyCustomer, customerId, "", "", "", "", "", "");
      _logger.LogVerbose("Setze CustomerID: {0} [{1}]", customerId, SLSPropertyCustomer);

      // UTC time formatted as year/month/day and 24-hour hours:minutes:seconds. The escaped
      // slashes stay literal whatever date separator the current culture uses.
      var clientDate = DateTime.UtcNow.ToString(@"yyyy\/MM\/dd HH:mm:ss");
      SafeNativeMethods.Set(_licenseHandle, SLSPropertySoftware, serialNumber, productName, productVersion, clientDate,
        "", "", "");      
      _logger.LogVerbose("Setze SSN: {0} [{1}]", serialNumber, SLSPropertySoftware);
      _logger.LogVerbose("Setze Produkt: {0} [{1}]", productName, SLSPropertySoftware);
      _logger.LogVerbose("Setze Version: {0} [{1}]", productVersion, SLSPropertySoftware);
      _logger.LogVerbose("Setze Client-Datum: {0} [{1}]", clientDate, SLSPropertySoftware);

      SafeNativeMethods.Set(_licenseHandle, SLSPropertyMultiUserServiceName, multiUserServiceName, "", "", "", "", "", "");
      _logger.LogVerbose("Setze Mehrbenutzerdienst: {0} [{1}]", multiUserServiceName, SLSPropertyMultiUserServiceName);

      // The retrieved text is discarded; only whether the call with a 100000-character buffer
      // succeeds matters.
      var dummyResult = string.Empty;
      var success = Get(ref dummyResult, SLSRetrieveFullLicense, "", "", 100000);
      if(!success)
      {
        // Error text and code are read from the handle before Close, because Close releases the
        // handle and sets it to zero.
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Lade SLS-Entitlement: {0} ({1}) [{2}]", errorText, errorCode.ToString(), SLSRetrieveFullLicense));
        Close();
        throw new LicenseAccessException(errorText, errorCode);
      }

      // Closes the handle and throws on its own when the library rejects loading the entitlement.
      LoadEntitlement();

      string license = null;
      // Reads the license XML with a 60000-character buffer. On failure, license stays null
      // because Get writes its result only on success.
      success = Get(ref license, SLSPropertySageLicense, 60000);
      if(!success)
      {
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Ermittle Lizenz-XML: {0} ({1}) [{2}]", errorText, errorCode.ToString(), SLSPropertySageLicense));
        Close();
        throw new LicenseAccessException(errorText, errorCode);
      }

      // The text is wrapped in an in-memory store, which the read-only storage property below
      // returns.
      _sageLicense = new LicenseDataStorageString(license);
      _logger.LogVerbose("Ermittle Lizenz-XML: {0} [{1}]", license, SLSPropertySageLicense);
      // Hands the same XML back to the library as its Source property.
      success = SafeNativeMethods.Set(_licenseHandle, LicensePropertySource, license, "", "", "", "", "", "");
      if(!success)
      {
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Setze Lizenz-XML: {0} ({1}) [{2}]", errorText, errorCode.ToString(), LicensePropertySource));
        Close();
        throw new LicenseAccessException(errorText, errorCode);
      }

      _logger.LogVerbose("Setze Lizenz-XML: Erfolg [{0}]", LicensePropertySource);
    }

    /// <summary>
    /// Sets the load property with empty arguments. A failure here closes the handle as well as
    /// throwing, which matters to public callers too.
    /// </summary>
    public void LoadEntitlement()
    {
      var success = SafeNativeMethods.Set(_licenseHandle, SLSPropertySetLicense, "", "", "", "", "", "", "");
      if(!success)
      {
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Lade SLS-Entitlement: {0} ({1}) [{2}]", errorText, errorCode.ToString(), SLSPropertySetLicense));
        Close();
        throw new LicenseAccessException(errorText, errorCode);
      }

      _logger.LogVerbose("Lade SLS-Entitlement: Erfolg [{0}]", SLSPropertySetLicense);
    }

    public void Close()
    {
      // Repeated calls are harmless: after the first, the handle is zero and the method returns at
      // once.
      if(!IsOpen)
        return;

      SafeNativeMethods.Release(_licenseHandle);
      _licenseHandle = 0;
    }

    public bool IsOpen
    {
      get { return _licenseHandle > 0; }
    }

		public ILicenseDataStorage SageLicense
		{
			get { return _sageLicense; }
		}

    /// <summary>
    /// Schnittstellenfunktionen zur Fehlerauswertung.
    /// </summary>
    public string GetLastErrorText()
    {
      // Uses a 30000-character buffer by default.
      return GetLastErrorText(30000);
    }

    public string GetLastErrorText(int bufferLength)
    {
      if(bufferLength <= 0)
        throw new ArgumentOutOfRangeException("bufferLength", bufferLength, Properties.Resources.ErrorBufferLengthTooSmall);

      // Two-pass read: the buffer size goes to the native call through length. If the call fails
      // and writes back a larger length, that value is taken as the needed size and the call is
      // tried once more. Example: a 30000 buffer with 45000 written back is retried with a
      // 45000-character buffer.
      var length = bufferLength;
      var str = new StringBuilder(length);
      var result = SafeNativeMethods.Get(str, ref length, _licenseHandle, SLSPropertyErrorText, "", "", "", "", "", "", "");
      if(result)
        return str.ToString();

      // A failure that reports no larger size returns the base exception resource text instead of
      // throwing.
      if(length <= bufferLength)
        return Properties.Resources.LicenseExceptionMessageBase;

      str = new StringBuilder(length);
      result = SafeNativeMethods.Get(str, ref length, _licenseHandle, SLSPropertyErrorText, "", "", "", "", "", "", "");
      return result ? str.ToString() : Properties.Resources.LicenseExceptionMessageBase;
    }

    public int GetLastErrorCode()
    {
      // Reads the error-code property of the same handle, so it reflects whatever last failed on
      // that handle.
      return SafeNativeMethods.GetInt32(_licenseHandle, SLSPropertyErrorCode, "", "", "");
    }

    /// <summary>
    /// Die Funktionen zur Ermittlung der Lizenzeigenschaften und Lizenzeinschränkungen.
    /// </summary>
    public string GetString(string name)
    {
      return GetString(name, (string)null, (string)null);
    }

    public string GetString(string name, string param)
    {
      return GetString(name, param, (string)null);
    }

    public string GetString(string name, string param1, string param2)
    {
      // Default buffer of 1000 characters for GetString.
      return GetString(name, param1, param2, 1000);
    }

    public string GetString(string name, int bufferLength)
    {
      return GetString(name, (string)null, (string)null, bufferLength);
    }

    public string GetString(string name, string param, int bufferLength)
    {
      return GetString(name, param, (string)null, bufferLength);
    }

    /// <summary>
    /// Null or empty parameters become empty strings, while an empty name or a non-positive buffer
    /// throws before the library is called. A native failure logs and throws LicenseAccessException
    /// with the library's error text and code, but unlike Open it leaves the handle open.
    /// </summary>
    public string GetString(string name, string param1, string param2, int bufferLength)
    {
      string result = null;

      if(string.IsNullOrEmpty(name))
        throw new ArgumentNullException("name");

      if(string.IsNullOrEmpty(param1))
        param1 = "";

      if(string.IsNullOrEmpty(param2))
        param2 = "";

      if(bufferLength <= 0)
        throw new ArgumentOutOfRangeException("bufferLength", bufferLength, Properties.Resources.ErrorBufferLengthTooSmall);

      var success = Get(ref result, name, param1, param2, bufferLength);
      if(!success)
      {
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Ermittle String aus SLS-Entitlement: {0} ({1}) [{2}]", errorText, errorCode.ToString(), name));
        throw new LicenseAccessException(errorText, errorCode);
      }

      _logger.LogVerbose("Ermittle String aus SLS-Entitlement: {0} [{1}]", result, name);
      return result;
    }

    /// <summary>
    /// Each TryGetString form catches every exception, argument errors included, and turns it into
    /// false with result set to null.
    /// </summary>
    public bool TryGetString(string name, ref string result)
    {
      try
      {
        result = GetString(name);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public bool TryGetString(string name, string param, ref string result)
    {
      try
      {
        result = GetString(name, param);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public bool TryGetString(string name, string param1, string param2, ref string result)
    {
      try
      {
        result = GetString(name, param1, param2);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public bool TryGetString(string name, int bufferLength, ref string result)
    {
      try
      {
        result = GetString(name, bufferLength);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public bool TryGetString(string name, string param, int bufferLength, ref string result)
    {
      try
      {
        result = GetString(name, param, bufferLength);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public bool TryGetString(string name, string param1, string param2, int bufferLength, ref string result)
    {
      try
      {
        result = GetString(name, param1, param2, bufferLength);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public SlsConstraint GetConstraint(string name)
    {
      string value = null;
      string reaction = null;

      if(string.IsNullOrEmpty(name))
        throw new ArgumentNullException("name");

      // Value and enforcement level are read in two calls with 100-character buffers, with the
      // constraint name as first parameter. Either failure returns null without logging or
      // throwing.
      if(!Get(ref value, SLSPropertyConstraint, name, SLSPropertyValue, 100)) return null;
      if(!Get(ref reaction, SLSPropertyConstraint, name, SLSPropertyEnforcementLevel, 100)) return null;

      byte enforcementLevel;
      // The level must parse as a byte (0–255): "3" gives level 3, while "300" or "high" gives
      // null.
      if(byte.TryParse(reaction, out enforcementLevel))
        return new SlsConstraint(name, value, enforcementLevel);
      return null;
    }

    /// <summary>
    /// schnittstellenfunktionen zur ermittlung von "licensed properties" (garantierten eigenschaften)
    /// </summary>
    public string GetPropertyString(string name)
    {
      // Default buffer of 100 characters for property reads.
      return GetPropertyString(name, 100);
    }

    public string GetPropertyString(string name, int bufferLength)
    {
      string result = null;

      if(string.IsNullOrEmpty(name))
        throw new ArgumentNullException("name");

      if(bufferLength <= 0)
        throw new ArgumentOutOfRangeException("bufferLength", bufferLength, Properties.Resources.ErrorBufferLengthTooSmall);

      // The SLS property name is the native name, and the caller's name goes in as the first
      // parameter.
      var success = Get(ref result, SLSProperty, name, bufferLength);
      if(!success)
      {
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Ermittle Eigenschaft aus SLS-Entitlement: {0} ({1}) [{2}.{3}]", errorText, errorCode.ToString(), SLSProperty, name));
        throw new LicenseAccessException(errorText, errorCode);
      }

      _logger.LogVerbose("Ermittle String aus SLS-Entitlement: {0} [{1}.{2}]", result, SLSProperty, name);
      return result;
    }

    /// <summary>
    /// Same catch-all pattern as TryGetString: any exception becomes false with result set to null.
    /// </summary>
    public bool TryGetPropertyString(string name, ref string result)
    {
      try
      {
        result = GetPropertyString(name);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    public bool TryGetPropertyString(string name, int bufferLength, ref string result)
    {
      try
      {
        result = GetPropertyString(name, bufferLength);
        return true;
      }
      catch
      {
        result = null;
        return false;
      }
    }

    /// <summary>
    /// Funktion zum Aufruf von nativen Verfahren in der SLS-DLL
    /// </summary>
    public void Execute(string name)
    {
      Execute(name, "", "", "");
    }

    /// <summary>
    /// Parameters reach the native call unchanged. A failure logs the name with the error text and
    /// code, then throws without closing the handle.
    /// </summary>
    public void Execute(string name, string param1, string param2, string param3)
    {
      if(string.IsNullOrEmpty(name))
        throw new ArgumentNullException("name");

      var success = SafeNativeMethods.Execute(_licenseHandle, name, param1, param2, param3);
      if(!success)
      {
        var errorText = GetLastErrorText();
        var errorCode = GetLastErrorCode();

        _logger.LogError(string.Format("Ausführung '{0}': {1} ({2})", name, errorText, errorCode.ToString()));
        throw new LicenseAccessException(errorText, errorCode);
      }

      _logger.LogVerbose("Ausführung '{0}': Erfolg", name);
    }

    public bool TryExecute(string name)
    {
      return TryExecute(name, "", "", "");
    }

    /// <summary>
    /// Catches every exception, so an empty name also yields false.
    /// </summary>
    public bool TryExecute(string name, string param1, string param2, string param3)
    {
      try
      {
        Execute(name, param1, param2, param3);
        return true;
      }
      catch
      {
        return false;
      }
    }

    /// <summary>
    /// Hilfsfunktionen
    /// </summary>
    private bool Get(ref string result, string name, int bufferLength)
    {
      return Get(ref result, name, "", bufferLength);
    }

    private bool Get(ref string result, string name, string param, int bufferLength)
    {
      return Get(ref result, name, param, "", bufferLength);
    }

    /// <summary>
    /// Shared reader behind every string query: an empty name or a non-positive buffer throws, null
    /// parameters become empty strings, and result is written only on success.
    /// </summary>
    private bool Get(ref string result, string name, string param1, string param2, int bufferLength)
    {
      if(String.IsNullOrEmpty(name))
        throw new ArgumentNullException("name");

      if(string.IsNullOrEmpty(param1))
        param1 = "";

      if(string.IsNullOrEmpty(param2))
        param2 = "";

      if(bufferLength <= 0)
        throw new ArgumentOutOfRangeException("bufferLength", bufferLength, Properties.Resources.ErrorBufferLengthTooSmall);

      int length = bufferLength;
      StringBuilder str = new StringBuilder(length);

      if(SafeNativeMethods.Get(str, ref length, _licenseHandle, name, param1, param2, "", "", "", "", ""))
      {
        result = str.ToString();
        return true;
      }
      // Same two-pass sizing as GetLastErrorText: a failure reporting a length beyond the buffer
      // is retried once with that length, and any other failure returns false.
      if(length <= bufferLength)
        return false;

      str = new StringBuilder(length);
      if(SafeNativeMethods.Get(str, ref length, _licenseHandle, name, param1, param2, "", "", "", "", ""))
      {
        result = str.ToString();
        return true;
      }
      return false;
    }

    #region IDisposable interface
    /// <summary>
    /// Releases the native handle and skips the finalizer, which is only needed when Dispose was
    /// never called.
    /// </summary>
    public void Dispose()
    {
      Dispose(true);
      GC.SuppressFinalize(this);
    }

    /// <summary>
    /// Still frees the native handle if the reader was never disposed.
    /// </summary>
    ~SlsEntitlementReader()
    {
      Dispose(false);
    }

    /// <summary>
    /// Both paths only call Close, since releasing the handle is all the cleanup there is;
    /// _disposed turns later calls into no-ops.
    /// </summary>
    protected virtual void Dispose(bool disposing)
    {
      if(_disposed)
        return;

      Close();

      _disposed = true;
    }
    #endregion
  }
}

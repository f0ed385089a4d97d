using System;
using System.Configuration;

using Renlarex.Core.Configuration;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.Tools;
using Renlarex.Core.Diagnostics.ETW;

namespace Renlarex.Core.Logging.ETW
{
    public class WindowsEventTracing
    {
        #region Constants

        private const string DefaultProviderID = "{08F36BC6-D38D-45BC-99DB-C995729A5D0E}";

        #endregion

        #region Static members

        private static WindowsEventTracing _instance;

        // Event source/provider's handle.
        private static Diagnostics.ETW.ILogWriter _logWriterETW;

        /// <summary>
        /// This is a lock object only; the array contents are never used.
        /// </summary>
        private static int[] m_Lock = new int[1];

        #endregion
        
        #region Private fields

        private string _providerID;
        private static ulong _handle;
        private static LogAssemblyInfo _executableAssembly;

        #endregion

        #region Constructors

        /// <summary>Prevents a default instance of the <see cref="WindowsEventTracing"/> class from being created.</summary>
        private WindowsEventTracing()
        {
            // The provider ID must be known before RegisterProvider passes it to Initialize.
            GetProviderIdFromConfig();
            RegisterProvider();
        }

        ~WindowsEventTracing()
        {
            CloseETW();
            AppDomain.CurrentDomain.DomainUnload -= appDomain_DomainUnload;
        }

        #endregion
        
        #region Properties

        public static WindowsEventTracing Instance
        {
            get
            {
                if (_instance == null)
                {
                    // Double-checked creation, so concurrent first callers build only one
                    // instance.
                    lock (m_Lock)
                    {
                        if (_instance == null)
                        {
                            _instance = new WindowsEventTracing();
                            AppDomain.CurrentDomain.DomainUnload += appDomain_DomainUnload;
                        }
                    }
                }
                return _instance;
            }
        }

        /// <summary>
        /// Handler for the unloading of the application domain.
        /// </summary>
        /// <param name="sender">The sender.</param>
        /// <param name="e">The event arguments.</param>
        private static void appDomain_DomainUnload(object sender, EventArgs e)
        {
            // In spite of register to Appdomain event, and make it happen,then eventhandle will still return failure
            // with error code: 2 (file not found) at each call after IsEnabled() was used
        }

        private static void CloseETW()
        {
            // Zero is the "not registered" marker for the shared handle.
            if (_handle != UInt64.MinValue && _logWriterETW != null)
            {
                _logWriterETW.Close(_handle);
            }
        }

        /// <summary>Gets or sets the provider ID.</summary>
        public string ProviderID
        {
            get { return _providerID; }
            set { InitializeNewProvider(value); }
        }

        /// <summary>Initializes the new provider.</summary>
        /// <param name="newProviderID">The provider ID specified by <paramref name="newProviderID">newProviderID</paramref></param>
        private void InitializeNewProvider(string newProviderID)
        {
            // An empty ID, or one equal to the current ID, causes no re-registration.
            if (!String.IsNullOrEmpty(newProviderID) &&
                (String.CompareOrdinal(_providerID, newProviderID) != 0))
            {
                _providerID = newProviderID;
                RegisterProvider();
            }
        }

        /// <summary>Registers the provider.</summary>
        private void RegisterProvider()
        {
            // The writer is created only on the first registration; later calls uninitialize the
            // old handle and reuse the same writer.
            if (_handle == UInt64.MinValue)
            {
                _logWriterETW = LogWriterFactory.CreateETWLogWriter();
            }
            else
            {
                _logWriterETW.Uninitialize(_handle);
            }

            _handle = _logWriterETW.Initialize(_providerID);

            if (_executableAssembly == null)
            {
                _executableAssembly = GetProcessFileInfo();
            }
        }

        /// <summary>Gets the application configuration for Renlarex settings</summary>
        private void GetProviderIdFromConfig()
        {
            try
            {
                System.Configuration.Configuration config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None);
                if (VerifyRenlarexDiagnosticsExistance(config))
                {
                    var diagnosticsConfiguration = (RenlarexDiagnosticsSection)config.GetSection("renlarex.diagnostics");
                    foreach (IProvider provider in diagnosticsConfiguration.Trace.Providers)
                    {
                        // If several providers are configured, the last one wins.
                        _providerID = provider.Id.ToString();
                    }
                }
                else
                {
                    _providerID = DefaultProviderID;
                }
            }
            catch
            {
                // This goes through the setter, so a failure while reading the configuration
                // registers the default provider once here, and the constructor then registers it
                // again.
                ProviderID = DefaultProviderID;
            }
        }

        private static bool VerifyRenlarexDiagnosticsExistance(System.Configuration.Configuration config)
        {
            bool ret = false;
            foreach (string key in config.Sections.Keys)
            {
                if (String.Compare(key, "renlarex.diagnostics") == 0)
                {
                    ret = true;
                    break;
                }
            }
            return ret;
        }

        /// <summary>Get the application file information.</summary>
        /// <returns>LogFileInfo-Object.</returns>
        private LogAssemblyInfo GetProcessFileInfo()
        {
            FileAttributesInfo info = null;
            try
            {
                info = SystemInfoApi.GetCurrentProcessInfo();
            }
            catch (System.ComponentModel.Win32Exception ex)
            {
                // Error code 5 is access denied, so the lookup is retried under the process
                // identity using a zero token.
                if (ex.NativeErrorCode == 5)
                {
                    // Maybe the impersonation was necessary, so take this
                    try
                    {
                        using (System.Security.Principal.WindowsIdentity.Impersonate(IntPtr.Zero))
                        {
                            info = SystemInfoApi.GetCurrentProcessInfo();
                        }
                    }
                    catch
                    {
                        // eventhough impersonation failure let info be null
                    }
                }
            }
            catch (Exception)
            {
                // let info be null
            }

            if (info == null)
            {
                return null;
            }

            return new LogAssemblyInfo(info);
        }

        #endregion

        #region Methods

        /// <summary>
        /// Determins whether the trace session is verbose.
        /// Useful tracing efficientes if you want to void lenghty string concatinations with expensive calls like
        /// ToString(), millisecs for a ToString() could be pruned in such a way.
        /// </summary>
        /// <param name="level">The level that sould be checked if it is enabled.</param>
        /// <returns>true when sessions wants to log, false otherwise.</returns>
        public bool ShouldTrace(ProviderLevel level)
        {
            return _logWriterETW.ShouldTrace(_handle, level);
        }

        public void LogComponent(string message)
        {
            // Nothing is logged when the process file information could not be read.
            if (_executableAssembly != null)
            {
                string assemblyMessage = message + " # Program " + _executableAssembly.GetAssemblyInfoString();
                // Component messages are written with TraceLevel.None.
                _logWriterETW.WriteMessage(_handle, assemblyMessage, TraceLevel.None);
            }
        }

        /// <summary>
        /// Logs a comment with some information about the application
        /// </summary>
        /// <param name="message">Message to log.</param>
        public void Comment(string message)
        {
            if (_logWriterETW != null) _logWriterETW.WriteMessage(_handle, message, TraceLevel.None);
        }

        /// <summary>
        /// Logs a verbose message.
        /// </summary>
        /// <param name="message">Message to log.</param>
        public void Verbose(string message)
        {
            if (_logWriterETW != null) _logWriterETW.WriteMessage(_handle, message, TraceLevel.Verbose);
        }

        /// <summary>
        /// Logs an information message.
        /// </summary>
        /// <param name="message">Message to log.</param>
        public void Information(string message)
        {
            if (_logWriterETW != null) _logWriterETW.WriteMessage(_handle, message, TraceLevel.Information);
        }

        /// <summary>
        /// Logs a warning message.
        /// </summary>
        /// <param name="message">Message to log.</param>
        public void Warning(string message)
        {
            if (_logWriterETW != null) _logWriterETW.WriteMessage(_handle, message, TraceLevel.Warning);
        }

        /// <summary>
        /// Logs an error message.
        /// </summary>
        /// <param name="message">Message to log</param>
        public void Error(string message)
        {
            if (_logWriterETW != null) _logWriterETW.WriteMessage(_handle, message, TraceLevel.Error);
        }

        /// <summary>
        /// Logs a critical message.
        /// </summary>
        /// <param name="message">Message to log</param>
        public void Critical(string message)
        {
            if (_logWriterETW != null) _logWriterETW.WriteMessage(_handle, message, TraceLevel.Fatal);
        }

        #endregion
    }
}

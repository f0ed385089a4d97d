using System;
using Renlarex.OfficeLine.Shared;
using System.Security;

namespace Renlarex.Shared.EBilanzConnector
{
    /// <summary>
    /// Wrapper class for the EBilanzConnector dll.
    /// </summary>
    /// <remarks>
    /// <para>Use the following methods to use the EBilanzConnector dll functions.<br/>
    /// <code>Set()</code> replaces functions of the EBilanzConnector with functions implemented by the caller for internal DLL messaging.<br/>
    /// <code>Get()</code> retrieves information from the EBilanzConnector.<br/>
    /// <code>Execute()</code> executes EBilanzConnector functions.<br/>
    /// </para>
    /// <para>Detailed information in the "E_Bilanz_XBRL_Erstellung.pdf" file of the connector dll package.</para>
    /// </remarks>
    public class EBilanzConnectorLib : IDisposable
    {
        /// <summary>
        /// Only Dispose sets this flag. The instance holds no native handle of its own: every call
        /// goes through the static SafeNativeMethods, so all instances share one loaded library.
        /// </summary>
        private bool _disposed;

        /// <summary>
        /// Sets behavior of the EBilanzConnector dll.
        /// The function set by the parameter 'Name' is replaced with a function written by the caller.
        /// </summary>
        /// <param name="name">Name of the function replaced.</param>
        /// <param name="parameter">String value of a function supplied via callback.</param>
        /// <returns>True - operation completed successfully, False - operation failed.</returns>
        public bool Set(string name, string parameter)
        {
            // Only the first parameter slot is used; the remaining two are passed as null.
            return SafeNativeMethods.Set(name, parameter, null, null);
        }

        /// <summary>
        /// Returns information about the EBilanzConnector dll.
        /// </summary>
        /// <param name="result">Result of the operation.</param>
        /// <param name="name">Name of the function that retrieves information.</param>
        /// <returns>True - operation completed successfully, False - operation failed.</returns>
        public bool Get(out string result, string name)
        {
            return SafeNativeMethods.Get(out result, name);
        }

        /// <summary>
        /// Executes specified function of the dll.
        /// </summary>
        /// <param name="result">Result of the operation.</param>
        /// <param name="name">Name of the function to execute.</param>
        /// <param name="parameter">Parameter with which the function is executed.</param>
        /// <returns>True - operation completed successfully, False - operation failed.</returns>
        public bool Execute(out string result, string name, string parameter)
        {
            // Results longer than the default 8192-character buffer are fetched with a second
            // native call; see SafeNativeMethods.Execute.
            return SafeNativeMethods.Execute(out result, name, parameter);
        }

        /// <summary>
        /// Execute specified function of the dll.
        /// </summary>
        /// <param name="result">Result of the operation.</param>
        /// <param name="name">Name of the function to execute.</param>
        /// <returns>True - operation completed successfully, False - operation failed.</returns>
        public bool Execute(out string result, string name)
        {
            return SafeNativeMethods.Execute(out result, name, null);
        }

        /// <summary>
        /// Frees the resources of this instance. 
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            System.GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Destructs the decorator instance.
        /// </summary>
        ~EBilanzConnectorLib()
        {
            Dispose(false);
        }

        /// <summary>
        /// This code added to correctly implement the disposable pattern.
        /// Free, release, or reset unmanaged resources here.
        /// </summary>
        /// <param name="disposing">Indicates that this member was called from the <see cref="M:Dispose()"/> method.</param>
        protected virtual void Dispose(bool disposing)
        {
            // After the first call, repeated calls from Dispose or the finalizer do nothing.
            if (_disposed)
                return;
            _disposed = true;
        }
    }
}

/*
 * Scopes an HTTP Server API session. The constructor calls HttpInitialize and throws
 * HttpConfigException with the Win32 message if it fails. Dispose or the finalizer calls
 * HttpTerminate once, and callers wrap each configuration call in a using block.
 */
using System;

namespace Renlarex.Shared.Web.Configuration
{
    internal class HttpSysSession : System.IDisposable
    {
        private bool _disposed;

        public HttpSysSession()
        {
            HTTPAPI_VERSION httpApiVersion;
            httpApiVersion.HttpApiMajorVersion = 1;
            httpApiVersion.HttpApiMinorVersion = 0;

            var initCode = HttpSysApi.HttpInitialize(httpApiVersion, 2, IntPtr.Zero);
            if (initCode != NativeMethods.ERROR_SUCCESS)
                throw new HttpConfigException(HttpSysApi.GetWin32ErrorMessage(initCode));
        }

        ~HttpSysSession()
        {
            Dispose(false);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            // Only explicit disposal suppresses the finalizer; the _disposed flag stops a second
            // HttpTerminate on either path.
            if (disposing)
                System.GC.SuppressFinalize(this);

            HttpSysApi.HttpTerminate(2, IntPtr.Zero);
            _disposed = true;
        }

        public void Dispose()
        {
            Dispose(true);
        }
    }

}

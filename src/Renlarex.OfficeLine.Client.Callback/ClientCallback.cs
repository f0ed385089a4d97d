/*
 * Wraps a COM callback handler object supplied through Create and forwards each client call to the
 * matching handler method, returning its result unchanged. Create must run before any other
 * member, since every forwarding call dereferences the stored handler. Disposal or finalization
 * releases the COM handler once and drops the reference.
 */
using System;
using ADODB;
using OLSysIClient80;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Client.Callback
{
    public class ClientCallback : IClientCallback, IDisposable
    {
        /// <summary>
        /// Set only by Create and cleared by DoCleanup; null before Create and after disposal.
        /// </summary>
        private IClientCallbackHandler _callbackHandler;
        private bool _disposed;

        public void Create(object callback)
        {
            // A non-null object that does not implement the handler interface throws
            // InvalidCastException here, while null is stored as is and fails on the first
            // forwarded call.
            _callbackHandler = (IClientCallbackHandler)callback;
        }

        public bool OpenConnection(string connectionString, string userId, string password, string linkedTablesList)
        {
            return _callbackHandler.bOpenConnection(connectionString, userId, password, linkedTablesList);
        }

        public object GetConnection()
        {
            return _callbackHandler.oGetConnection();
        }

        public string GetProperty(string name)
        {
            return _callbackHandler.sGetProperty(name);
        }

        public bool VerifySignatures(string applicationId)
        {
            return _callbackHandler.bVerifySignatures(applicationId);
        }

        public short ShowMessage(string message, short buttons, short icon, short defaultValue)
        {
            return _callbackHandler.nShowMessage(message, buttons, icon);
        }

        public object SendMessage(string messageId, object param1, object param2, object param3, object param4)
        {
            return _callbackHandler.vntSendMessage(messageId, param1, param2, param3, param4);
        }

        public object SendMessage(string messageId, ref Array param)
        {
            // The array goes by reference, so the handler may replace it and the caller sees the
            // new array.
            return _callbackHandler.vntSendMessageExt(messageId, ref param);
        }

        /// <summary>
        /// Bit test on the handler's option flags: true only when the client-data-connection bit is
        /// set, whatever other bits are present.
        /// </summary>
        public bool SupportsClientConnection => (_callbackHandler.lSupportedOptions & SupportedOptionsEnum.ClientSupportedDataConnection) == SupportedOptionsEnum.ClientSupportedDataConnection;
        
        public string QueryInput(string prompt, string title, string defaultValue)
        {
            return _callbackHandler.QueryInput(prompt, title, defaultValue);
        }

        public bool AllocTables(string tables)
        {
            return _callbackHandler.bAllocTables(tables);
        }

        public string CreateSpt(string name, string sql, bool useExtendedTimeout)
        {
            return _callbackHandler.sCreateSpt(name, sql, useExtendedTimeout);
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            // Cleanup runs on the first call only, whether it comes from Dispose or from the
            // finalizer.
            if (!_disposed)
            {
                DoCleanup();
            }
            // Marks the object disposed so repeated Dispose calls do nothing.
            _disposed = true;
        }

        ~ClientCallback()
        {
            Dispose(false);
        }

        private void DoCleanup()
        {
            if (_callbackHandler != null)
            {
                // Releases the runtime callable wrapper so the underlying COM object can be freed
                // without waiting for garbage collection.
                System.Runtime.InteropServices.Marshal.ReleaseComObject(_callbackHandler);
                _callbackHandler = null;
            }
        }
    }
}

/*
 * Owns one SessionManager, created with a back-reference to this instance, and one
 * ApplicationStateInfo, and tears them down with the standard dispose pattern. Only the explicit
 * Dispose path disposes the session manager and drops it. Both that path and the finalizer clear
 * the state info and the static configuration and license services. The _disposed flag turns every
 * later call into a no-op.
 */
using System;
using Renlarex.Licensing.OfficeLine;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Instanz der Applikationsengine mit Sessionverwaltung
    /// </summary>
    internal class ApplicationEngineInstance : IDisposable
    {
        private SessionManager _sessionManager;
        private bool _disposed;
        private readonly ApplicationStateInfo _applicationStateInfo = new ApplicationStateInfo();

        public ApplicationEngineInstance()
        {
            _sessionManager = new SessionManager(this);
        }

        public SessionManager SessionManager
        {
            get { return _sessionManager; }
        }

        public ApplicationStateInfo ApplicationStateInfo
        {
            get { return _applicationStateInfo; }
        }

        public void Dispose()
        {
            Dispose(true);
            // After an explicit dispose, this keeps the finalizer from running Dispose(false)
            // later.
            GC.SuppressFinalize(this);
        }

        ~ApplicationEngineInstance()
        {
            Dispose(false);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            // Sessions are disposed before the configuration and licence services are cleared,
            // and only on the explicit dispose path, not from the finalizer.
            if (disposing)
            {
                _sessionManager.Dispose();
                // Any later read of SessionManager returns null.
                _sessionManager = null;
            }
            _applicationStateInfo.Clear();
            ConfigurationService.Dispose();
            LicenseService.Clear();

            _disposed = true;
        }
    }
}

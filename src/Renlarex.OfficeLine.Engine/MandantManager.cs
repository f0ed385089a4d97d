/*
 * Tracks the Mandant instances opened for one Session, keyed by the mandant id as an
 * invariant-culture string (id 12 becomes "12") in a case-insensitive collection. CreateMandant
 * opens a Mandant and registers it. RemoveMandant and DetachMandant unregister it through
 * DoRemoveMandant and then dispose or detach it. Close detaches and disposes every registered
 * Mandant and empties the collection, and Dispose runs Close only on an explicit call.
 */
using System;
using System.Globalization;

using Renlarex.Core.Diagnostics;
using Renlarex.Core.Logging;
using Renlarex.OfficeLine.Security;

using Logger = Renlarex.Core.Logging.ILogger;

namespace Renlarex.OfficeLine.Engine
{
    internal class MandantManager : IDisposable
    {
        private static readonly Logger Logger = TraceLog.Logger.InContext("MandantManager");

        private Session _session;
        private bool _disposed;

        private readonly MandantCollection _mandanten = new MandantCollection();

        public MandantManager(Session session)
        {
            _session = session;
        }

        public Mandant GetMandant(short mandantId)
        {
            return _mandanten[mandantId.ToString(CultureInfo.InvariantCulture)];
        }

        public Mandant TryGetMandant(short mandantId)
        {
            Mandant mandant;
            _mandanten.TryGetValue(mandantId.ToString(CultureInfo.InvariantCulture), out mandant);

            return mandant;
        }

        public Mandant CreateMandant(short mandantId, bool openExclusive, OLSecurity securityInstance)
        {
            var key = mandantId.ToString(CultureInfo.InvariantCulture);

            // Rejects a second open of the same id, so a registered Mandant is never replaced by a
            // new instance.
            if (_mandanten.ContainsKey(key))
            {
                throw EngineExceptionMananger.MandantIsOpen(mandantId);
            }

            Mandant mandant = new Mandant(_session, mandantId);
            // Open runs before Add, so a Mandant whose Open throws is never registered.
            mandant.Open(openExclusive, securityInstance);

            // Erzeugten Mandanten merken
            _mandanten.Add(key, mandant);

            return mandant;
        }

        public void RemoveMandant(Mandant mandant)
        {
            if (mandant == null)
            {
                return;
            }

            // Nur Owner darf Mandanten freigeben
            if (DoRemoveMandant(mandant))
            {
                mandant.Dispose();
            }
        }

        internal void ChangeUserContext(string userId)
        {
            try
            {
                var currentTime = HighResolutionTimer.Now();

                foreach (var mandant in _mandanten.Values)
                {
                    mandant.ChangeUserContext(userId);
                }

                Logger.LogTime(@"ChangeUserContext", currentTime, () => $@"Mandantcount: {_mandanten.Count}");
            }
            catch (Exception)
            {
                // If any Mandant fails the switch, every registered Mandant is closed before the
                // exception is passed on.
                Close();
                throw;
            }
        }

        internal bool DoRemoveMandant(Mandant mandant)
        {
            // Builds the key the same way as CreateMandant, so the lookup succeeds only if Id
            // still equals the id used at creation.
            string key = mandant.Id.ToString(CultureInfo.InvariantCulture);

            // Wurde dieser Mandant erzeugt ?
            if (_mandanten.ContainsKey(key))
            {
                _mandanten.Remove(key);

                return true;
            }
            return false;
        }

        internal void DetachMandant(Mandant mandant)
        {
            if (mandant == null)
            {
                return;
            }

            // Nur Owner darf Mandanten freigeben
            if (DoRemoveMandant(mandant))
            {
                mandant.Detach();
            }
        }

        public void Close()
        {
            // Each Mandant is detached before it is disposed, and the collection is cleared only
            // after the loop.
            foreach (Mandant mandant in _mandanten.Values)
            {
                mandant.Detach();
                mandant.Dispose();
            }
            _mandanten.Clear();
        }

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        ~MandantManager()
        {
            Dispose(false);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
            {
                return;
            }

            // Mandants are closed only on an explicit Dispose; a finalizer run just drops the
            // session reference.
            if (disposing)
            {
                Close();
            }

            _session = null;

            _disposed = true;
        }
    }
}

/*
 * Keeps the open sessions of one application engine in a dictionary keyed by session id.
 * CreateSession validates its arguments, builds a Session, gives it a service key, opens it and
 * only then registers it. RemoveSession and DetachSession unregister a session and then dispose or
 * detach it, and Close tears down every registered session.
 */
namespace Renlarex.OfficeLine.Engine
{
	using System;
    using System.Collections.Generic;
    using Renlarex.Core.Collections;
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Data.Configuration;
    using Renlarex.OfficeLine.Shared;
    using static Renlarex.Settings.OfficeLine.ConfigurationService;

    public class SessionDictionary : GenericOrderedDictionary<Guid, Session>
    {
        #region Ctor
        
        public SessionDictionary()
        {
        }
        
        #endregion
    }

    #region SessionManager

    internal class SessionManager : IDisposable
    {
        #region Fields

        private ApplicationEngineInstance _applicationEngine;
        private bool _disposed;
        /// <summary>
        /// Holds only sessions whose Open returned; entries leave through DoRemoveSession or Close.
        /// </summary>
        private readonly SessionDictionary _sessions = new SessionDictionary();

        #endregion

        #region Ctor

        public SessionManager(ApplicationEngineInstance applicationEngine)
        {
            this._applicationEngine = applicationEngine;
        }

        #endregion

        #region Public Methods

        public Session GetSession(Guid id)
        {
            return this._sessions[id]; 
        }

        /// <summary>
        /// Returns null for an unknown id, where GetSession leaves the lookup to the dictionary
        /// indexer.
        /// </summary>
        public Session TryGetSession(Guid id)
        {
            if (this._sessions.ContainsKey(id))
                return this._sessions[id];

            return null;
        }

        public Session CreateSession(string dataSourceNameMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential, SessionBehavior sessionBehavior)
        {
            // Passes an empty linked-tables list and service key; the empty key makes
            // GetServiceKey fall back to its other rules.
            return this.CreateSession(dataSourceNameMain, applicationToken, clientCallback, credential, sessionBehavior, "", "");
        }

        public Session CreateSession(string dataSourceNameMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential, SessionBehavior sessionBehavior, string linkedTablesList, string serviceKey)
        {
            if (String.IsNullOrEmpty(dataSourceNameMain))
                throw EngineExceptionMananger.ArgumentNull("dataSourceNameMain");

            if (applicationToken == null)
                throw EngineExceptionMananger.ArgumentNull("applicationToken");

            Session session = new Session(this._applicationEngine, applicationToken, clientCallback, sessionBehavior, linkedTablesList);
            // The service key is set before Open, and IsDefaultUserAllowed is passed as the
            // runsOnServer flag of GetServiceKey.
            session.SetServiceKey(GetServiceKey(serviceKey, session.IsDefaultUserAllowed(), credential.GetUserName()));
            session.Open(dataSourceNameMain, credential);
            // Registration comes last, so a session whose Open throws is never added.
            this._sessions.Add(session.Id, session);

            return session;
        }

        public Session CreateSession(DataSourceSettings dataSourceSettingsMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential, SessionBehavior sessionBehavior)
        {
            if (dataSourceSettingsMain == null)
                throw EngineExceptionMananger.ArgumentNull("dataSourceSettingsMain");

            if (applicationToken == null)
                throw EngineExceptionMananger.ArgumentNull("applicationToken");

            Session session = new Session(this._applicationEngine, applicationToken, clientCallback, sessionBehavior);
            // This overload has no explicit service key and passes null.
            session.SetServiceKey(GetServiceKey(null, session.IsDefaultUserAllowed(), credential.GetUserName()));
            session.Open(dataSourceSettingsMain, credential);
            this._sessions.Add(session.Id, session);

            return session;
        }

        /// <summary>
        /// An explicit key wins; otherwise a key is read from the remote registry only when
        /// runsOnServer is true and the named user state for "Wartung" is Creating, and every other
        /// case returns null.
        /// </summary>
        private string GetServiceKey(string serviceKey, bool runsOnServer, string userName)
        {
            if (!String.IsNullOrEmpty(serviceKey))
                return serviceKey;

            if (!runsOnServer)
                return null;

            if (NamedUsers.GetNamedUserState(userName, "Wartung") == NamedUserState.Creating)
                return (string)ConfigurationAccess.RemoteRegistry.QueryValue("Security", "ServiceKey", null);

            return null;
        }

        public void RemoveSession(Session session)
        {
            if (session == null)
                return;

            // Disposes only a session this manager still held, so a second call or an unknown
            // session is left alone.
            if (this.DoRemoveSession(session)) 
                session.Dispose();
        }

        public IEnumerable<Session> Sessions
        {
            get { return _sessions.Values; }
        }

        public void Close()
        {
            foreach (Session session in this._sessions.Values)
            {
                // Each session is detached before it is disposed; the dictionary is cleared after
                // the loop so it is not changed while being enumerated.
                session.Detach();
                session.Dispose();
            }
            
            this._sessions.Clear();
        }

        #endregion

        #region ApplicationEngine Only

        internal void DetachSession(Session session)
        {
            if (session == null)
                return;

            // Unlike RemoveSession, the session is detached here but left undisposed.
            if (this.DoRemoveSession(session)) 
                session.Detach();
        }

        internal bool DoRemoveSession(Session session)
        {
            // Returns whether the id was registered, which callers use to act on a session only
            // once.
            if (this._sessions.ContainsKey(session.Id))
            {
                this._sessions.Remove(session.Id);
                
                return true;
            }

            return false;
        }

        #endregion

        #region IDisposable Members

        public void Dispose()
        {
            this.Dispose(true);
            // Dispose(true) has already done the cleanup, so the finalizer is suppressed.
            GC.SuppressFinalize(this);
        }
        
        #endregion

        #region Overridden Destructor
        
        ~SessionManager()
        {
            // Runs only when Dispose was never called.
            this.Dispose(false);
        }
        
        #endregion

        #region Dispose Method
        
        /// <summary>
        /// Runs once; later calls return at once. Close runs only on the explicit dispose path,
        /// not from the finalizer.
        /// </summary>
        protected virtual void Dispose(bool disposing)
        {
            if (this._disposed)
                return;

            if (disposing)
                this.Close();

            this._applicationEngine = null;
            this._disposed = true;
        }
        
        #endregion
    }

    #endregion
}

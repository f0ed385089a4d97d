using System;
using System.Collections.Generic;
using System.Linq;

using JetBrains.Annotations;

using Renlarex.Core.SystemUtilities;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Determines the status of a ETW logger.
    /// </summary>
    public class FileTracingController
    {
        private string _applicationDirectory;

        /// <summary>
        /// This is the messages from the trace Controller.
        /// </summary>
        public string StatusMessage { get; private set; }

        /// <summary>
        /// The session will be started, many providers can be overloaded.The session can also be modified
        /// if it is already active. The first provider for the session will be used for all other providers.
        /// </summary>
        /// <param name="provider">an instance of a provider that contains all the configurations for the related provider</param>
        /// <param name="applicationDirectory">The name if the game/domain that will be added to the directory</param>
        /// <param name="sessionID">for example the domain name</param>
        /// <returns>false if the session could not be started</returns>
        [PublicAPI]
        public bool StartFileTracingSession(IProvider provider, string applicationDirectory, string sessionID)
        {
            if (provider == null)
            {
                return false;
            }

            // Stored in a field and copied into every session built afterwards. Concurrent calls
            // on one instance can overwrite each other's directory.
            _applicationDirectory = applicationDirectory;

            return CreateTrace(provider, CreateSessionName(sessionID));
        }

        /// <summary>
        /// The session will be started, many providers can be overloaded.The session can be modified
        /// if it is already activated. The first provider for the session will be used for the other ones.
        /// </summary>
        /// <param name="providers">List of providers contained in listbox.</param>
        /// <param name="applicationDirectory">The name if the game/domain that will be added to the created  directory</param>
        /// <param name="sessionID"> Game or application (domain) name</param>
        /// <returns>false if the session could not be started</returns>
        [PublicAPI]
        public bool StartFileTracingSession(List<IProvider> providers, string applicationDirectory, string sessionID)
        {
            if (providers == null || providers.Count < 1)
            {
                return false;
            }
            
            _applicationDirectory = applicationDirectory;

            return CreateTrace(providers, CreateSessionName(sessionID));
        }

        /// <summary>
        /// The session will be started, many providers can be overloaded.The session can be modified
        /// if it is already activated. The first provider for the session will be used for the other ones.
        /// </summary>
        /// <param name="providers">List of providers contained in listbox.</param>
        /// <param name="applicationDirectory">The name if the game/domain that will be added to the created  directory</param>
        /// <param name="sessionID"> Game or application (domain) name</param>
        /// <param name="maxLogFileSize">Max. Size (MB) of the Log File</param>
        /// <param name="newLogFile">Indicates that the file mode is set to File Mode:Newfile</param>
        /// <returns>false if the session could not be started</returns>
        [PublicAPI]
        public bool StartFileTracingSession(List<IProvider> providers, string applicationDirectory, string sessionID, int maxLogFileSize, bool newLogFile)
        {
            if (providers == null || providers.Count < 1)
            {
                return false;
            }

            _applicationDirectory = applicationDirectory;
            return CreateTrace(providers, CreateSessionName(sessionID), maxLogFileSize, newLogFile);
        }
        
        /// <summary>
        /// The session will be started, many providers can be overloaded.The session will be modified
        /// if it is already activated.
        /// </summary>
        /// <param name="provider">the first provider for the session</param>
        /// <param name="applicationDirectory">the applications directory </param>
        /// <param name="sessionIdentifier">The name if the session. It will be extended by the general session headline</param>
        /// <returns>false if the session could not be started</returns>
        [PublicAPI]
        public bool StartFileTracingSession(IProvider provider, string applicationDirectory, SessionIdentity sessionIdentifier)
        {
            if (provider == null)
            {
                return false;
            }
            
            _applicationDirectory = applicationDirectory;
            // Uses sessionIdentifier.ID as given. Unlike the string overloads, it does not go
            // through CreateSessionName.
            return CreateTrace(provider, sessionIdentifier.ID);
        }

        /// <summary>
        /// The session will be started, many providers can be overloaded.The session will be modified
        /// if it is already activated.
        /// </summary>
        /// <param name="sessionInfo">contains all Session/Provider specified settings</param>
        /// <param name="applicationDirectory">the applications directory </param>
        /// <param name="sessionIdentifier">The name if the session. It will be extended by the general session headline</param>
        /// <returns>false if the session could not be started</returns>
        [PublicAPI]
        public bool StartFileTracingSession(SessionInfo sessionInfo, string applicationDirectory, SessionIdentity sessionIdentifier)
        {
            if (sessionInfo.Providers == null || sessionInfo.Providers.Count < 1)
            {
                return false;
            }

            _applicationDirectory = applicationDirectory;

            // Keeps everything up to and including the last space. Example: "100 MB" gives "100 ",
            // which Convert.ToInt32 accepts. Without a space the result is an empty string and
            // Convert throws FormatException.
            int fileSize = Convert.ToInt32(sessionInfo.MaxFileSize.Substring(0, sessionInfo.MaxFileSize.LastIndexOf(' ') + 1));
            List<IProvider> providers = sessionInfo.Providers.Select(
                providerInfo => new Provider(providerInfo)).Cast<IProvider>().ToList();

            // Always uses NewFile mode (newLogFile true), whatever the session reported before.
            return CreateTrace(providers, sessionIdentifier.ID, fileSize, true);
        }

        /// <summary>
        /// Stops a running session with a certain name {sessionID}.
        /// </summary>
        /// <param name="sessionID"> Game or application (domain) name</param>
        /// <returns>false if the session could not be stopped</returns>
        [PublicAPI]
        public bool StopFileTracingSession(string sessionID)
        {
            return CheckResult(Controller.DisableSession(CreateSessionName(sessionID)));
        }

        /// <summary>
        /// Stops a running session with a certain name {sessionID}.
        /// </summary>
        /// <param name="sessionIdentity">Game or application (domain) name</param>
        /// <returns>false if the session could not be stopped</returns>
        [PublicAPI]
        public bool StopFileTracingSession(SessionIdentity sessionIdentity)
        {
            return CheckResult(Controller.DisableSession(sessionIdentity.ID));
        }

        /// <summary>
        /// Enumerates all active sessions and returns specific information inside <see cref="SessionInfo" />
        /// </summary>
        /// <returns>Session information</returns>
        [PublicAPI]
        public List<SessionInfo> GetCurrentSessionList()
        {
            List<string> sessionList = Controller.GetActiveTraceSessions();

            List<SessionInfo> result = new List<SessionInfo>();
            foreach (string sessionName in sessionList)
            {
                // Only session names with this prefix are returned; the ordinal check ignores
                // sessions that use other names.
                if (sessionName.StartsWith("Sage"))
                {
                    ISession session = Controller.QuerySageTraceSession(sessionName);
                    SessionInfo sessionInfo = new SessionInfo();

                    sessionInfo.Name = session.Name;
                    sessionInfo.FileLogging = session.FileLogging;
                    sessionInfo.FileLoggingMode = session.FileLoggingMode.ToString();
                    sessionInfo.Realtime = session.Realtime;
                    sessionInfo.MaxFileSize = session.MaxFileSize;
                    sessionInfo.State = session.State.ToString();
                    // get list of providers for the given session
                    sessionInfo.Providers = GetProviderInfos(session.Providers);
                    sessionInfo.WorkingDirectory = session.WorkingDirectory;

                    result.Add(sessionInfo);
                }
            }

            return result;
        }

        /// <summary>
        /// Stops the selected session and restarts a session with the new settings.
        /// Only the level can be ammended.
        /// </summary>
        /// <param name="sessionInfo">the new session that will be started</param>
        /// <returns>outcome of the session switch</returns>
        [PublicAPI]
        public bool UpdateFileTracingSession(SessionInfo sessionInfo)
        {
            // session info object for request
            SessionInfo request = GetCurrentSessionList().Find(session => string.CompareOrdinal(session.Name, sessionInfo.Name) == 0);
            if (request == null)
            {
                return false;
            }

            SessionIdentity identityRequest = new SessionIdentity(sessionInfo.Name);

            // stop the session
            StopFileTracingSession(identityRequest);

            // save the level of the selected message
            request.Providers[0].Level = sessionInfo.Providers[0].Level;

            // Only the working directory comes from the running session; all other settings come
            // from sessionInfo.
            return StartFileTracingSession(sessionInfo, request.WorkingDirectory, identityRequest);
        }

        private List<ProviderInfo> GetProviderInfos(IEnumerable<IProvider> providers)
        {
            List<ProviderInfo> result = new List<ProviderInfo>();
            foreach (IProvider provider in providers)
            {
                ProviderInfo providerInfo = new ProviderInfo();
                providerInfo.Id = provider.Id.ToString();
                providerInfo.Name = provider.Name;
                providerInfo.Level = provider.Level.ToString();

                result.Add(providerInfo);
            }

            return result;
        }

        private static List<string> GetMockSessionList()
        {
            return new List<string> { "SageFile_Session_w1 (dummy)", "SageFile_Session_w2 (dummy)", "SageTLM_Session (dummy)" };
        }

        private bool CheckResult(string result)
        {
            StatusMessage = result;
            // Success is judged from the text: output containing "Error" or the German "Fehler"
            // counts as failure. A null result throws.
            return !result.Contains("Error") && !result.Contains("Fehler");
        }

        private static string CreateSessionName(string sessionID)
        {
            return Session.CreateSageFileSessionName(sessionID);
        }

        private bool CreateTrace(List<IProvider> providers, string sessionName, int maxLogFileSize, bool newLogFile)
        {
            Session session = new Session(providers, ActionMode.Start, sessionName);

            session.FileLogging = true;
            session.Realtime = false;
            session.MaxSize = maxLogFileSize;
            // False selects Circular, not Append. Append is only set in StartSession when editing
            // a session that is already active.
            session.FileLoggingMode = newLogFile ? FileLoggingMode.NewFile : FileLoggingMode.Circular;
            session.ApplicationDirectory = _applicationDirectory;

            return StartSession(session);
        }

        private bool CreateTrace(IProvider currentProvider, string sessionName)
        {
            Session session = new Session(currentProvider, ActionMode.Start, sessionName);

            SetDefaultSessionValues(session);

            return StartSession(session);
        }

        private bool CreateTrace(List<IProvider> providers, string sessionName)
        {
            Session session = new Session(providers, ActionMode.Start, sessionName);

            SetDefaultSessionValues(session);

            return StartSession(session);
        }

        private void SetDefaultSessionValues(Session session)
        {
            session.FileLogging = true;
            session.Realtime = false;
            // Default maximum size is 100, the same unit as maxLogFileSize.
            session.MaxSize = 100;
            session.FileLoggingMode = FileLoggingMode.NewFile;
            session.ApplicationDirectory = _applicationDirectory;
        }

        private bool StartSession(Session session)
        {
            bool result = true;
            // A session that is not active is started. An active one is edited in place and
            // switched to Append, so it keeps writing to its current file.
            if (!Controller.IsSessionActive(session.Name))
            {
                result = CheckResult(Controller.Execute(session));
            }
            else
            {
                // Editing happens only when OSInfos.bisVista() is true. Otherwise an active
                // session is left unchanged and the method still returns true.
                if (OSInfos.bisVista())
                {
                    session.Mode = ActionMode.Edit;
                    session.FileLoggingMode = FileLoggingMode.Append;
                    result = CheckResult(Controller.Execute(session, true));
                }
            }

            return result;
        }
    }
}

// Stand-in for the maker's telemetry library (SAIP). The real service uploads the usage data;
// this one keeps the tables of every ended session in Store and sends nothing anywhere.
using System;
using System.Collections.Generic;
using System.Data;

namespace Renlarex.Shared.Saip
{
    public class SessionManager : ISessionManager
    {
        private static readonly DataSet _store = new DataSet("Saip");

        private readonly Dictionary<Guid, Session> _sessions = new Dictionary<Guid, Session>();

        /// <summary>
        /// The metric tables handed over by all ended sessions of this process.
        /// </summary>
        public static DataSet Store => _store;

        public ISession BeginSession(string processName, int options, Guid feedbackId)
        {
            Session session = new Session();
            lock (_sessions)
            {
                _sessions.Add(session.Id, session);
            }
            return session;
        }

        public void EndSession(Guid sessionId)
        {
            Session session;
            lock (_sessions)
            {
                if (!_sessions.TryGetValue(sessionId, out session))
                    return;
                _sessions.Remove(sessionId);
            }

            lock (_store)
            {
                foreach (IMetricBase metric in session.Metrics)
                {
                    metric.WriteTable(_store);
                }
            }
        }
    }
}

// Stand-in for the maker's telemetry library (SAIP): opens and ends usage-data sessions.
using System;

namespace Renlarex.Shared.Saip
{
    public interface ISessionManager
    {
        ISession BeginSession(string processName, int options, Guid feedbackId);

        void EndSession(Guid sessionId);
    }
}

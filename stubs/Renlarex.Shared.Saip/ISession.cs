// Stand-in for the maker's telemetry library (SAIP): one usage-data session.
using System;

namespace Renlarex.Shared.Saip
{
    public interface ISession : IDisposable
    {
        Guid Id { get; }

        IMetricBase CreateMetricObject(Guid typeGuid);
    }
}

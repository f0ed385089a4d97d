// Stand-in for the maker's telemetry library (SAIP), namespace Renlarex.Shared.Saip: the contract
// that every metric container (CounterData, SystemData) implements.
using System;
using System.Data;

namespace Renlarex.Shared.Saip
{
    public interface IMetricBase
    {
        Guid Id { get; }

        Guid Type { get; }

        Guid SessionId { get; set; }

        string Name { get; }

        string Version { get; }

        void Initialize();

        void WriteTable(DataSet data);
    }
}

using System;
using System.Collections.Generic;
using Renlarex.Shared.Saip;
using System.Xml.Serialization;

namespace Renlarex.OfficeLine.Saip.Metrics
{
    /// <summary>
    /// Contains metric data that counts occurrences of identifiers.
    /// </summary>
    public interface ICounterData : IMetricBase, 
                                    IXmlSerializable,
                                    IDisposable
    {
        /// <summary>
        /// Sets a string as identifier and increase the counter to count.
        /// </summary>
        string IdToCount
        {
            // Null or empty identifiers are ignored; each non-empty assignment adds one to that
            // identifier's count.
            set;
        }

        /// <summary>
        /// Sets a string as identifier and sets the counter to a given start value.
        /// </summary>
        void SetIdWithCount(string id, uint count);

        /// <summary>
        /// Gets the counted identifiers with their counts.
        /// </summary>
        Dictionary<string, uint> Metrics { get; }
    }
}

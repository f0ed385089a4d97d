/*
 * Contract for a disposable, XML-serializable metric whose string values are read and written by
 * key.
 */
using System;
using Renlarex.Shared.Saip;
using System.Xml.Serialization;

namespace Renlarex.OfficeLine.Saip.Metrics
{
    public interface ISystemData : IMetricBase, IXmlSerializable, IDisposable
    {
        string this[string id] { get; set; }
    }
}

/*
 * Typed set of ReportDefinition records, built empty or from a container element; ToString reports
 * its size, e.g. "ReportDefinitions: Count=3".
 */
using Renlarex.Core.Data;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ReportDefinitions : DataContainerSet<ReportDefinition>
    {
        public ReportDefinitions() : base() { }
        public ReportDefinitions(IDataContainerElement element) : base(element) { }

        public override string ToString()
        {
            return string.Format("ReportDefinitions: Count={0}", this.Count);
        }
    }
}

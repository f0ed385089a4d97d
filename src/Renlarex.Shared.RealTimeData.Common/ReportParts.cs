/*
 * Typed set of ReportPart records, built empty or from a container element; ToString gives, e.g.,
 * "ReportParts: Count=2".
 */
using Renlarex.Core.Data;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ReportParts : DataContainerSet<ReportPart>
    {
        public ReportParts() : base() { }
        public ReportParts(IDataContainerElement element) : base(element) { }

        public override string ToString()
        {
            return string.Format("ReportParts: Count={0}", this.Count);
        }
    }
}

/*
 * Typed set of ReportParameter records, with lookup by name and a position-by-position comparison
 * of values against another set.
 */
using Renlarex.Core.Data;
using System;
using System.Linq;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ReportParameters : DataContainerSet<ReportParameter>
    {
        public ReportParameters() : base() { }
        public ReportParameters(IDataContainerElement element) : base(element) { }

        public ReportParameter FromName(String name)
        {
            ReportParameter result = null;

            if (this.Count > 0)
            {
                // Exact, case-sensitive match; returns the first of several equal names, and null
                // when the set is empty or nothing matches.
                result = this.FirstOrDefault(p => p.Name == name);
            }

            return result;
        }

        public override string ToString()
        {
            return string.Format("ReportParameters: Count={0}", this.Count);
        }

        public bool IsContentEqual(ReportParameters newParameters)
        {
            if (newParameters == null || this.Count != newParameters.Count)
            {
                return false;
            }

            // Compares only Value at each index and never Name, so order matters: [a=1, b=2]
            // against [b=2, a=1] compares "1" with "2" first.
            for (int i = 0; i <= this.Count - 1; i++)
            {
                if (!DrilldownParameter.AreEqual(this[i].Value, newParameters[i].Value))
                {
                    return false;
                }
            }

            return true;
        }
    }
}

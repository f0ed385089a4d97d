/*
 * Wraps a data container record whose one typed field is ReportKey, stored under the key
 * "ReportKey"; ToString prints it as, for example, "ReportDefinition: KeyValue=ABC".
 */
using Renlarex.Core.Data;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ReportDefinition : DataContainer
    {
        public ReportDefinition()
            : base() { }

        public ReportDefinition(IDataContainerElement container)
            : base(container) { }

        public string ReportKey
        {
            get { return GetValue<string>("ReportKey"); }
            set { this["ReportKey"] = value; }
        }

        public override string ToString()
        {
            return string.Format("ReportDefinition: KeyValue={0}", ReportKey);
        }
    }
}

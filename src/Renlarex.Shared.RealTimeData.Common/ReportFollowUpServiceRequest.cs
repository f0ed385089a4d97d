/*
 * Request record for a report follow-up operation, kept as named values inside a data container.
 * It carries a key, a count of rendered pages, and two NamedParameters children for variables and
 * named parameters. Scalar values are read with GetValue and written through the indexer. The two
 * child sets go through GetChild and SetChild, each under its own name.
 */
using Renlarex.Core.Data;
using System;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public class ReportFollowUpServiceRequest : DataContainer
    {
        public ReportFollowUpServiceRequest()
            : base()
        {
        }

        public ReportFollowUpServiceRequest(IDataContainerElement container)
            : base(container)
        {
        }

        public string Key
        {
            get
            {
                return GetValue<string>("Key");
            }
            set
            {
                this["Key"] = value;
            }
        }

        public int RenderedPagesCount
        {
            get
            {
                return GetValue<int>("RenderedPagesCount");
            }
            set
            {
                this["RenderedPagesCount"] = value;
            }
        }

        public NamedParameters Variables
        {
            get
            {
                // Gives GetChild a factory that builds an empty NamedParameters for the
                // "Variables" child.
                return GetChild<NamedParameters>("Variables", () => new NamedParameters());
            }
            set
            {
                SetChild<NamedParameters>(value, "Variables");
            }
        }

        public NamedParameters NamedParameters
        {
            get
            {
                return GetChild<NamedParameters>("NamedParameters", () => new NamedParameters());
            }
            set
            {
                SetChild<NamedParameters>(value, "NamedParameters");
            }
        }
    }


}

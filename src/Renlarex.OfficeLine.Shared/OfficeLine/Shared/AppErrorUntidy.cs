/*
 * Holds one error as a keyed data container, storing each property under a string key equal to its
 * name through GetValue and the indexer. An instance can be filled from an
 * ApplicationStateInfoItem and turned into a DataActionResultMessage for result reporting.
 */
using System;
using System.Globalization;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Shared
{
    public class AppErrorUntidy : DataContainer
    {
        public AppErrorUntidy()
        {
        }

        public AppErrorUntidy(IDataContainerElement container)
            : base(container)
        {
        }

        public AppErrorUntidy(ApplicationStateInfoItem info)
        {
            Id = info.Id;
            Number = info.Number;
            // Convert.ToInt32 stores the enum's underlying numeric value, and the item's Source
            // becomes Context here.
            Severity = Convert.ToInt32(info.Severity);
            Description = info.Description;
            Detail = info.Detail;
            Context = info.Source;
        }

        public Guid Id
        {
            get { return GetValue<Guid>("Id"); }
            set { this["Id"] = value; }
        }

        public int Number
        {
            get { return GetValue<int>("Number"); }
            set { this["Number"] = value; }
        }

        public string Description
        {
            get { return GetValue<string>("Description"); }
            set { this["Description"] = value; }
        }

        public string Detail
        {
            get { return GetValue<string>("Detail"); }
            set { this["Detail"] = value; }
        }

        public int Severity
        {
            get { return GetValue<int>("Severity"); }
            set { this["Severity"] = value; }
        }

        public string Context
        {
            get { return GetValue<string>("Context"); }
            set { this["Context"] = value; }
        }

        public DataActionResultMessage ToDataActionResultMessage()
        {
            // The Severity check only tests for the value 2, which maps to Error; every other
            // stored value, including the default 0, becomes Warning. The number is formatted with
            // the invariant culture, so 1234 becomes "1234" on any machine.
            return new DataActionResultMessage
            {
                MessageCode = Number.ToString(CultureInfo.InvariantCulture),
                Severity = Severity == 2 ? DataActionResultMessageSeverity.Error : DataActionResultMessageSeverity.Warning,
                Message = Description,
                Detail = Detail,
                Context = Context
            };
        }
    }
}

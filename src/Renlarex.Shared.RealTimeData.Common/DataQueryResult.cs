using System.Collections.Generic;
using System.Xml;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Result of a data query: the row set, an optional total line, paging flags and an error
    /// message. Only the properties marked MetadataProperty are stored in the container.
    /// </summary>
    public class DataQueryResult : DataContainer
    {
        public DataQueryResult()
            : this(0, 0)
        {
        }

        public DataQueryResult(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        public DataQueryResult(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// Does not chain to the capacity constructor; it relies on the base default constructor.
        /// </summary>
        public DataQueryResult(RowSet rows, Row totalLine)
        {
            Rows = rows;
            TotalLine = totalLine;
        }

        public DataQueryResult(RowSet rows, Row totalLine, XmlDocument embeddedXml)
        {
            Rows = rows;
            TotalLine = totalLine;
            EmbeddedXml = embeddedXml;
        }

        /// <summary>
        /// Gets the core data - rows with fields and values.
        /// </summary>
        [CanBeNull]
        [MetadataProperty]
        public RowSet Rows
        {
            get { return GetChild<RowSet>("Rows"); }
            set { SetChild(value, "Rows"); }
        }

        [MetadataProperty]
        public Row TotalLine
        {
            get { return GetChild<Row>("TotalLine"); }
            set { SetChild(value, "TotalLine"); }
        }

        /// <summary>
        /// Gets or sets a value whether the client has to reload the selected row. 
        /// </summary>
        [MetadataProperty]
        public bool NeedsSingleRefresh
        {
            get { return GetValue<bool>("NeedsSingleRefresh"); }
            set { this["NeedsSingleRefresh"] = value; }
        }

        /// <summary>
        /// Gets or sets a value whether the used DataView has more data and the client can load the next packages.
        /// </summary>
        [MetadataProperty]
        public bool HasMoreData
        {
            get { return GetValue<bool>("HasMoreData"); }
            set { this["HasMoreData"] = value; }
        }

        /// <summary>
        /// Gets or sets the total count of data which matches the condition. 
        /// </summary>
        [MetadataProperty]
        public long DataCount
        {
            get { return GetValue<long>("DataCount"); }
            set { this["DataCount"] = value; }
        }

        /// <summary>
        /// Gets or sets the comfort filter.
        /// </summary>
        [MetadataProperty]
        public string ComfortFilter
        {
            get { return GetValue<string>("ComfortFilter"); }
            set { this["ComfortFilter"] = value; }
        }

        /// <summary>
        /// Gets or sets an human readable error message. 
        /// </summary>
        [MetadataProperty]
        public string ErrorMessage
        {
            get { return GetValue<string>("ErrorMessage"); }
            set { this["ErrorMessage"] = value; }
        }

        /// <summary>
        /// Gets the name of the function which was called.
        /// </summary>
        [MetadataProperty]
        public string FunctionName
        {
            get { return GetValue<string>("FunctionName"); }
            set { this["FunctionName"] = value; }
        }

        /// <summary>
        /// These three are plain properties outside the container values, so they are not carried
        /// by container-based copying or serialization.
        /// </summary>
        public string[] DeleteStatements { get; set; }

        public List<string> UsedDataSources { get; set; }

        public XmlDocument EmbeddedXml { get; set; }

        /// <summary>
        /// Takes the the given number of rows and counterbalances the others (bottom n% and others) to show the other in chartviews.
        /// </summary>
        /// <param name="fieldNames">The list of fields which contain valuable numeric data to calculate.</param>
        /// <param name="topCount">The number of remaining records.</param>
        public Row CalculateOthers(int topCount, IEnumerable<string> fieldNames)
        {
            // Without rows or a total line no "others" row can be derived, so null is returned
            // rather than a partial result.
            if (Rows == null || TotalLine == null)
            {
                return null;
            }

            // The total line is passed in because the remainder row is derived from it, e.g. total
            // 100 and top rows summing to 80 leave 20 for others.
            return Rows.CalculateOthers(TotalLine, topCount, fieldNames);
        }

        public override string ToString()
        {
            // A missing row set is reported as a count of 0 rather than throwing.
            return string.Format("DataQueryResult: RowsCount={0}, ErrorMessage={1}", Rows != null ? Rows.Count : 0, ErrorMessage);
        }
    }
}

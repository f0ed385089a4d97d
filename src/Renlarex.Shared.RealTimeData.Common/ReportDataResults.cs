/*
 * Shapes the data gathered for a report run. A ReportDataResult holds the main data source's item,
 * keyed items for sub data sources, the report part, its parameters, a success flag and error
 * text. Each ReportDataItem pairs a data source with its key, query and fetched rows.
 */
using System.Xml;

namespace Renlarex.Shared.RealTimeData.Common
{
    public class ReportDataResult
    {
        public static ReportDataResult CreateErrorResult(string errorMessage)
        {
            // The constructor still runs here, so an error result has an empty SubDataSourceData
            // while main data, report and parameters stay null.
            return new ReportDataResult
            {
                Success = false,
                ErrorMessage = errorMessage
            };
        }

        public ReportDataResult()
        {
            SubDataSourceData = new ReportDataCollection();
            IsOptmizeActive = false;
        }

        public ReportDataItem MainDataSourceData { get; set; }

        public ReportDataCollection SubDataSourceData { get; private set; }

        public ReportPart Report { get; set; }

        public ReportParameters Parameters { get; set; }

        public bool Success { get; set; }

        public bool IsOptmizeActive { get; set; }

        public string ErrorMessage { get; set; }
    }

    public class ReportDataItem
    {
        public DataSource DataSource { get; set; }

        public string DataSourceKey { get; set; }

        public string SqlQuery { get; set; }

        public RowSet Rows { get; set; }

        /// <summary>
        /// Fetched means only that Rows is non-null, so an empty RowSet still counts as fetched.
        /// </summary>
        public bool IsDataFetched { get { return Rows != null; } }

        public bool UseGlobal { get; set; }

        public bool IsUsedDataSource { get; set; }

        public string[] DeleteStatements { get; set; }

        public XmlDocument EmbeddedXml { get; set; }
    }
}

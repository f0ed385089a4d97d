using System;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Arguments for a request.
    /// </summary>
    public class RequestArgs : EventArgs
    {
        /// <summary>
        /// Initializes a new instance of the RequestArgs class.
        /// </summary>
        /// <param name="fileName">The file name.</param>
        /// <param name="printerName">Name of the printer.</param>
        /// <param name="reportName"></param>
        public RequestArgs(string fileName, string printerName, string reportName)
        {
            // Tag and OpenFile are not set here and start as null and false.
            PrinterName = printerName;
            FileName = fileName;
            ReportName = reportName;
        }

        /// <summary>
        /// Gets or sets the name of the report.
        /// </summary>
        /// <value>
        /// The name of the report.
        /// </value>
        public string ReportName { get; set; }

        /// <summary>
        /// Gets or sets the name of the file.
        /// </summary>
        /// <value>
        /// The name of the file.
        /// </value>
        public string FileName { get; set; }

        /// <summary>
        /// Gets or sets the name of the printer.
        /// </summary>
        /// <value>
        /// The name of the printer.
        /// </value>
        public string PrinterName { get; set; }

        /// <summary>
        /// Gets or sets the tag.
        /// </summary>
        /// <value>
        /// The tag.
        /// </value>
        public string Tag { get; set; }

        /// <summary>
        /// Gets or sets the open file.
        /// </summary>
        /// <value>
        /// The open file.
        /// </value>
        public bool OpenFile { get; set; }
    }
}

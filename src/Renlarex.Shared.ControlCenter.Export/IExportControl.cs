using System;
using System.Data;
using System.Windows.Controls;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Contract for the report exporter. The inputs are write-only, so set them before calling
    /// Export or QuickExport.
    /// </summary>
    public interface IExportControl
    {
        #region Properties
        DataTable DataSource { set; }
        DataTable TotalsSource { set; }
        ColumnDefinitions Metadata { set; }
        /// <summary>
        /// Configuration changes made inside the control are reported back through
        /// ConfigurationChanged, not through this setter.
        /// </summary>
        ExportSettings Configuration { set; }
        #endregion

        #region Events
        event ConfigurationChangedHandler ConfigurationChanged;
        /// <summary>
        /// Raised when the control needs a printer, an e-mail target or a CSV file name from the
        /// host. The answer travels back through RequestArgs.
        /// </summary>
        event RequestHandler RequestPrinter;
        event RequestHandler RequestEmail;
        event RequestHandler RequestCSVFileName;
        event ErrorHandler ErrorOccurred;
        event EventHandler StartedPrinting;
        #endregion

        #region Functions
        /// <summary>
        /// Shows the Print Preview Window
        /// </summary>
        UserControl Export(ExportDestination destination, out bool isValid);

        /// <summary>
        /// Shows the Print Preview Window
        /// </summary>
        UserControl Export(ExportDestination destination, string imagePath, out bool isValid);

        /// <summary>
        /// Sends the Report directly to printer
        /// </summary>
        void QuickExport(ExportDestination destination, out bool isValid);

        /// <summary>
        /// Sends the Report directly to printer
        /// </summary>
        void QuickExport(ExportDestination destination, string imagePath, out bool isValid);

        /// <summary>
        /// Releases the resources
        /// </summary>
        void Release();
        #endregion
    }

    /// <summary>
    /// Shared by the printer, e-mail and CSV-name requests.
    /// </summary>
    public delegate void RequestHandler(object sender, RequestArgs e);
}

using System;
using System.Data;
using System.IO;
using System.Text;
using System.Windows.Controls;
using Renlarex.Shared.ControlCenter.Export.Properties;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Summary description for ExportController.
    /// </summary>
    public class ExportController : IExportControl
    {
        private ExportPresenter presenter;

        /// <summary>
        /// Initializes a new instance of the <see cref="ExportController"/> class.
        /// </summary>
        public ExportController()
        {
            // Presenter events are wired once here and re-raised with this controller as sender,
            // so hosts subscribe only to the controller.
            presenter = new ExportPresenter();
            presenter.ConfigurationChanged += presenter_ConfigurationChanged;
            presenter.RequestPrinter += presenter_RequestPrinter;
            presenter.RequestEMail += presenter_RequestEMail;
            presenter.StartedPrinting += presenter_StartedPrinting;
            presenter.ErrorOccurred += presenter_ErrorOccurred;
        }

        #region IExportControl Members

        /// <summary>
        /// Releases this instance.
        /// </summary>
        public void Release()
        {
            ProgressContext.Release();
        }

        /// <summary>
        /// Handles the ErrorOccurred event of the presenter control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="ErrorArgs"/> instance containing the event data.</param>
        private void presenter_ErrorOccurred(object sender, ErrorArgs e)
        {
            if (ErrorOccurred != null)
            {
                ErrorOccurred(this, e);
            }
        }

        /// <summary>
        /// Handles the RequestCSVFileName event of the presenter control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="RequestArgs"/> instance containing the event data.</param>
        private void presenter_RequestCSVFileName(object sender, RequestArgs e)
        {
            // Nothing subscribes this handler to the presenter; the CSV file name is requested
            // directly in ExportAsCSV.
            if (RequestCSVFileName != null) RequestCSVFileName(this, e);
        }

        /// <summary>
        /// Handles the StartedPrinting event of the presenter control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="EventArgs"/> instance containing the event data.</param>
        private void presenter_StartedPrinting(object sender, EventArgs e)
        {
            if (StartedPrinting != null)
            {
                // A fresh EventArgs is raised, so any data on the presenter's argument is not
                // passed on.
                StartedPrinting(this, new EventArgs());
            }
        }

        /// <summary>
        /// Quicks the export.
        /// </summary>
        /// <param name="destination">The destination.</param>
        /// <param name="isValid">if set to <c>true</c> [is valid].</param>
        public void QuickExport(ExportDestination destination, out bool isValid)
        {
            isValid = true;
            // The destination must be set on the presenter before generating, since the print path
            // reads it from there.
            presenter.exportDestination = destination;

            switch (destination)
            {
                case ExportDestination.Csv:
                    ExportAsCSV(DataSource, out isValid);
                    break;
                default:
                    // Every destination other than Csv is rendered to XPS and printed without
                    // showing a preview.
                    presenter.GenerateXPS(false);
                    presenter.Print();
                    break;
            }
        }

        /// <summary>
        /// Quicks the export.
        /// </summary>
        /// <param name="destination">The destination.</param>
        /// <param name="imagePath">The image path.</param>
        /// <param name="isValid">if set to <c>true</c> [is valid].</param>
        public void QuickExport(ExportDestination destination, string imagePath, out bool isValid)
        {
            // The image path is stored on the presenter before exporting so that the generated
            // document can use it.
            presenter.ImagePath = imagePath;
            QuickExport(destination, out isValid);
        }

        public UserControl Export(ExportDestination destination, string imagePath, out bool isValid)
        {
            presenter.ImagePath = imagePath;
            return Export(destination, out isValid);
        }

        /// <summary>
        /// Exports the specified destination.
        /// </summary>
        /// <param name="destination">The destination.</param>
        /// <param name="isValid">if set to <c>true</c> [is valid].</param>
        /// <returns></returns>
        public UserControl Export(ExportDestination destination, out bool isValid)
        {
            isValid = true;
            presenter.exportDestination = destination;
            UserControl control;

            switch (destination)
            {
                case ExportDestination.Csv:
                    ExportAsCSV(DataSource, out isValid);
                    // CSV export writes a file and has no visual, so null is returned.
                    return null;
                default:
                    control = OpenDialog();
                    // Every non-CSV result is a PreView; exceeding its page limit still returns
                    // the control but marks the export invalid.
                    if (((PreView)control).IsPageLimitExceeded)
                    {
                        isValid = false;
                    }
                    return control;
            }
        }

        #endregion

        private DataTable _dataSource;

        /// <summary>
        /// Gets or sets the DataSource.
        /// </summary>
        /// <value>The DataSource.</value>
        public DataTable DataSource
        {
            get { return _dataSource; }
            set
            {
                // The presenter gets the same table reference, so both sides always read the same
                // data.
                presenter.DataSource = value;
                _dataSource = value;
            }
        }

        private DataTable _totalsSource;

        /// <summary>
        /// Gets or sets the TotalsSource.
        /// </summary>
        /// <value>The TotalsSource.</value>
        public DataTable TotalsSource
        {
            get { return _totalsSource; }
            set
            {
                presenter.TotalsSource = value;
                _totalsSource = value;
            }
        }

        private ColumnDefinitions _metaData;

        /// <summary>
        /// Gets or sets the meta data.
        /// </summary>
        /// <value>The meta data.</value>
        public ColumnDefinitions Metadata
        {
            get { return _metaData; }
            set
            {
                presenter.Metadata = value;
                _metaData = value;
            }
        }

        /// <summary>
        /// Sets the configuration.
        /// </summary>
        /// <value>The settings.</value>
        public ExportSettings Configuration
        {
            // Write-only: the current settings are reported back only through
            // ConfigurationChanged.
            set { presenter.Configuration = value; }
        }

        #region Events

        /// <summary>
        /// Occurs when [configuration changed].
        /// </summary>
        public event ConfigurationChangedHandler ConfigurationChanged;

        /// <summary>
        /// Occurs when [printer requested].
        /// </summary>
        public event RequestHandler RequestPrinter;

        /// <summary>
        /// Occurs when [E-Mail requested].
        /// </summary>
        public event RequestHandler RequestEmail;

        /// <summary>
        /// Occurs when [printing started].
        /// </summary>
        public event EventHandler StartedPrinting;

        /// <summary>
        /// Occurs when [file name is requested].
        /// </summary>
        public event RequestHandler RequestCSVFileName;

        /// <summary>
        /// Occurs when [error occurred].
        /// </summary>
        public event ErrorHandler ErrorOccurred;

        #endregion

        #region EventHandling

        /// <summary>
        /// Handles the ConfigurationChanged event of the presenter control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="ConfigurationChangedArgs"/> instance containing the event data.</param>
        private void presenter_ConfigurationChanged(object sender, ConfigurationChangedArgs e)
        {
            if (ConfigurationChanged != null)
            {
                // Handlers receive a new args object wrapping the same settings instance.
                ConfigurationChanged(this, new ConfigurationChangedArgs(e.Settings));
            }
        }

        /// <summary>
        /// Handles the RequestPrinter event of the presenter control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="RequestArgs"/> instance containing the event data.</param>
        private void presenter_RequestPrinter(object sender, RequestArgs e)
        {
            if (RequestPrinter != null)
            {
                RequestPrinter(this, e);
            }
        }

        /// <summary>
        /// Handles the RequestEMail event of the presenter control.
        /// </summary>
        /// <param name="sender">The source of the event.</param>
        /// <param name="e">The <see cref="RequestArgs"/> instance containing the event data.</param>
        private void presenter_RequestEMail(object sender, RequestArgs e)
        {
            if (RequestEmail != null)
            {
                RequestEmail(this, e);
            }
        }

        #endregion

        /// <summary>
        /// Opens the dialog.
        /// </summary>
        /// <returns></returns>
        public UserControl OpenDialog()
        {
            return new PreView(presenter);
        }

        /// <summary>
        /// Exports as CSV.
        /// </summary>
        /// <param name="dt">The DataTable.</param>
        /// <param name="isValid">if set to <c>true</c> [is valid].</param>
        public void ExportAsCSV(DataTable dt, out bool isValid)
        {
            isValid = true;
            // Empty names are passed in; the host is expected to fill FileName.
            var args = new RequestArgs("", "", "");

            if (RequestCSVFileName != null)
            {
                RequestCSVFileName(this, args);
            }

            // With no subscriber or an empty file name the export is silently skipped and isValid
            // stays true.
            if (!string.IsNullOrEmpty(args.FileName))
            {
                WriteDataTable(args.FileName, dt, out isValid);
            }
        }

        /// <summary>
        /// Gets the progress context.
        /// </summary>
        /// <returns></returns>
        public IProgressContext ProgressContext
        {
            get
            {
                // Returns null when no presenter exists; callers such as Release and
                // WriteDataTable do not check for that.
                return presenter != null ? presenter.ProgressContext : null;
            }
        }

        /// <summary>
        /// Writes the data table.
        /// </summary>
        /// <param name="path">The path.</param>
        /// <param name="datatable">The datatable.</param>
        /// <param name="isValid">if set to <c>true</c> [is valid].</param>
        private void WriteDataTable(string path, DataTable datatable, out bool isValid)
        {
            isValid = true;
            // Fields are separated by semicolons, not commas.
            char delim = ';';
            try
            {
                // Progress runs in steps of 100 rows; for example 2,350 rows give a maximum of 23.
                ProgressContext.Init(Resources.prgCSV, datatable.Rows.Count / 100);
                // The file is overwritten, not appended, and written in the system's default ANSI
                // code page.
                using (var stream = new StreamWriter(path, false, Encoding.Default))
                {
// ReSharper disable once UnusedVariable
                    int colCount = datatable.Columns.Count;
                    int counter = 0;

                    foreach (ColumnDefinition col in Metadata)
                    {
                        if (col.IsVisible)
                        {
                            counter++;
                            if (counter > 1) stream.Write(delim);
                            // Titles are quoted but embedded quotes are not doubled, unlike string
                            // cell values.
                            stream.Write("\"" + col.Title + "\"");
                        }
                    }

                    stream.Write(stream.NewLine);

                    int rowCounter = 0;

                    foreach (DataRow row in datatable.Rows)
                    {
                        // True only when rowCounter is a multiple of 100, so progress and cancel
                        // are checked on rows 0, 100, 200 and so on.
                        if (rowCounter / 100d == rowCounter / 100)
                        {
                            ProgressContext.UpdateProgress(rowCounter / 100);
                            if (ProgressContext.Canceled)
                            {
                                ProgressContext.Finish();
                                // Canceling leaves the partly written file on disk; the using
                                // block closes it. Finish is called here and not again, because
                                // return skips the final call.
                                return;
                            }
                        }

                        rowCounter++;
                        counter = 0;

                        foreach (ColumnDefinition col in Metadata)
                        {
                            if (col.IsVisible)
                            {
                                counter++;
                                if (counter > 1) stream.Write(delim);

                                // Every cell must hold a DataObject; a null cell makes the Value
                                // access throw, which aborts the file as a critical error.
                                object value = row.Field<DataObject>(col.Name).Value;

                                // Null values become empty fields.
                                if (value == null) value = "";

                                string fieldValue = value.ToString();

                                // Only String and Image columns are quoted with doubled inner
                                // quotes; other types are written raw, so a semicolon in such a
                                // value would split the field.
                                if ((col.Type == ColumnType.String) | (col.Type == ColumnType.Image))
                                {
                                    string convertStr = fieldValue.Replace("\"", "\"\"");
                                    stream.Write("\"" + convertStr + "\"");
                                }
                                else
                                {
                                    // ToString uses the current culture, so decimals may contain
                                    // commas.
                                    stream.Write(fieldValue);
                                }
                            }
                        }
                        stream.Write(stream.NewLine);
                    }
                }
            }
            catch (Exception e)
            {
                if (ErrorOccurred != null)
                {
                    ErrorOccurred(this, new ErrorArgs(e, true));
                }
                // Any failure, including an unwritable path, is reported to the host as critical
                // and marks the export invalid; the partial file is left in place.
                isValid = false;
            }
            // Runs after both success and handled failure, so the progress display is always
            // closed unless Init itself threw before the try body.
            ProgressContext.Finish();
        }
    }
}

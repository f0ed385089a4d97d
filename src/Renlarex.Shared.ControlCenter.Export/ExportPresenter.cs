/*
 * Lays out a list or chart export as a fixed page document and prints it through the Windows print
 * system. GenerateXPS runs BuildDocument, which walks the data rows top to bottom. It opens a new
 * page whenever a row, or a row kept with the next one, no longer fits, and it records each page
 * as a list of positioned elements. Afterwards every page up to MaxPages gets its title block and
 * footer. Print builds the document if none exists, resolves the printer (asking the host for PDF
 * and e-mail) and writes a page range through PageRangePaginator. Errors while building or writing
 * are logged and passed to ErrorOccurred.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Printing;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Markup;
using System.Windows.Media;
using System.Windows.Media.Imaging;
using System.Windows.Shapes;
using System.Windows.Xps;
using Renlarex.Core.Logging;
using Renlarex.Shared.ControlCenter.Export.Properties;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Builds the paged print document (XPS) of a list or chart part from its data, column
    /// definitions and settings, and sends it to a printer. For PDF and e-mail the host names
    /// the printer (a PDF printer) through RequestPrinter; for e-mail it then gets the file
    /// through RequestEMail.
    /// </summary>
    public class ExportPresenter
    {
        /// <summary>
        /// Most pages one export may produce. A larger export is not printed; the preview shows
        /// MsgPageLimit instead.
        /// </summary>
        internal const int MaxPages = 500;

        /// <summary>
        /// Space kept free on every side of the page; the title block starts and the footer sits at
        /// this distance from the edges.
        /// </summary>
        private const double PageMargin = 40;
        /// <summary>
        /// Inner space between a cell's border and its text or lamp, on each side.
        /// </summary>
        private const double CellPadding = 3;
        /// <summary>
        /// Only the orientation decides which side is the width: Horizontal uses the long side as
        /// width.
        /// </summary>
        private const double A4ShortSide = 793.7;
        private const double A4LongSide = 1122.5;

        /// <summary>
        /// Chooses the print path in Print: Pdf and Email ask the host for a printer, while Printer
        /// and any other value use the configured or default printer.
        /// </summary>
        internal ExportDestination exportDestination;

        /// <summary>
        /// Created lazily by the ProgressContext getter; read it through that property so it is
        /// never null.
        /// </summary>
        private IProgressContext _progressContext;
        /// <summary>
        /// Cleared at the start of every GenerateXPS, so a failed build leaves it null and Print
        /// treats that as nothing to print.
        /// </summary>
        private FixedDocument _document;

        #region Events

        /// <summary>
        /// Raised by NotifyConfigurationChanged with the current Configuration, which may be null.
        /// </summary>
        public event ConfigurationChangedHandler ConfigurationChanged;

        /// <summary>
        /// Raised by Print only for Pdf and Email, with PrinterName emptied first; a handler must
        /// set PrinterName, or nothing is printed.
        /// </summary>
        public event RequestHandler RequestPrinter;

        /// <summary>
        /// Raised after a successful e-mail print with the same args the RequestPrinter handler
        /// filled in.
        /// </summary>
        public event RequestHandler RequestEMail;

        /// <summary>
        /// Raised before the print queue is looked up, so it can fire even when printing then
        /// fails.
        /// </summary>
        public event EventHandler StartedPrinting;

        /// <summary>
        /// GenerateXPS passes false as the second ErrorArgs value and Print passes true.
        /// </summary>
        public event ErrorHandler ErrorOccurred;

        #endregion

        #region Properties

        /// <summary>
        /// Its cells are looked up by column name and read only when they hold a DataObject; other
        /// values print as empty cells.
        /// </summary>
        public DataTable DataSource { get; set; }

        /// <summary>
        /// Each row becomes a bold line after the data, but only when Metadata.ShowTotalLine is
        /// set.
        /// </summary>
        public DataTable TotalsSource { get; set; }

        /// <summary>
        /// Only visible columns are printed, in the order given here; null prints no columns.
        /// </summary>
        public ColumnDefinitions Metadata { get; set; }

        /// <summary>
        /// Null is treated as a default ExportSettings in both building and printing.
        /// </summary>
        public ExportSettings Configuration { get; set; }

        /// <summary>
        /// Image of the chart, printed above the value list when the settings ask for it.
        /// </summary>
        public string ImagePath { get; set; }

        /// <summary>
        /// Set by the progress window while pages are being built.
        /// </summary>
        public bool IsBusy { get; set; }

        /// <summary>
        /// Read-only here; the value comes from the internal exportDestination field.
        /// </summary>
        public ExportDestination Destination
        {
            get { return exportDestination; }
        }

        /// <summary>
        /// The document of the last GenerateXPS.
        /// </summary>
        public FixedDocument Document
        {
            get { return _document; }
        }

        /// <summary>
        /// Number of pages the data needs (only the first MaxPages are built).
        /// </summary>
        public int PageCount { get; private set; }

        /// <summary>
        /// Compares the full page count, so it stays true even though only MaxPages pages are
        /// built.
        /// </summary>
        public bool IsPageLimitExceeded
        {
            get { return PageCount > MaxPages; }
        }

        /// <summary>
        /// First and last page to print; 0 prints all pages.
        /// </summary>
        public int PrintFromPage { get; set; }

        /// <summary>
        /// Values at or below 0, or above the page count, mean up to the last page.
        /// </summary>
        public int PrintToPage { get; set; }

        /// <summary>
        /// The progress window, created on first use.
        /// </summary>
        public IProgressContext ProgressContext
        {
            // The first read creates the window for this presenter; later reads return the same
            // instance.
            get
            {
                if (_progressContext == null)
                    _progressContext = new ProgressWindow(this);

                return _progressContext;
            }
        }

        #endregion

        /// <summary>
        /// Reports the current settings to the host (the preview calls it after each change).
        /// </summary>
        public void NotifyConfigurationChanged()
        {
            // Nothing is raised when no handler is attached.
            if (ConfigurationChanged != null)
                ConfigurationChanged(this, new ConfigurationChangedArgs(Configuration));
        }

        #region Document

        /// <summary>
        /// Builds the pages. For the preview the page limit is only recorded (the preview shows
        /// it); otherwise an export beyond the limit is reported through ErrorOccurred.
        /// </summary>
        public void GenerateXPS(bool preview)
        {
            // Resetting both first means a failed build never leaves the previous document or
            // count behind.
            _document = null;
            PageCount = 0;

            try
            {
                _document = BuildDocument();
            }
            catch (Exception ex)
            {
                // Any failure, including an unreadable chart image, is logged and reported, and
                // the method returns with Document null.
                TraceLog.Logger.Error(LogMessageBuilder.CreateExceptionMessage(ex, true));
                if (ErrorOccurred != null)
                    ErrorOccurred(this, new ErrorArgs(ex, false));
                return;
            }

            // In preview the oversize document is kept and only IsPageLimitExceeded tells the
            // preview; an export is told through ErrorOccurred.
            if (IsPageLimitExceeded && !preview && ErrorOccurred != null)
            {
                ErrorOccurred(this, new ErrorArgs(new InvalidOperationException(Resources.MsgPageLimitFormat(MaxPages, PageCount)), false));
            }
        }

        private FixedDocument BuildDocument()
        {
            // From here until the pages are assembled, every position is in page units measured
            // from the top left of the page.
            ExportSettings settings = Configuration ?? new ExportSettings();
            Size pageSize = settings.PageOrientation == Orientation.Horizontal
                                ? new Size(A4LongSide, A4ShortSide)
                                : new Size(A4ShortSide, A4LongSide);

            var document = new FixedDocument();
            document.DocumentPaginator.PageSize = pageSize;

            List<ColumnDefinition> columns = Metadata == null
                                                 ? new List<ColumnDefinition>()
                                                 : Metadata.Where(c => c.IsVisible).ToList();
            // The printable width leaves PageMargin on both sides, e.g. 793.7 - 80 = 713.7 in
            // portrait.
            double[] widths = GetColumnWidths(columns, pageSize.Width - 2 * PageMargin, settings);
            // Example: FontSize 10 gives 10 * 1.6 + 6 = 22 per row.
            double rowHeight = settings.FontSize * 1.6 + 2 * CellPadding;

            // The chart is drawn only when an image path is given and the settings do not ask for
            // the list alone.
            bool withChart = !string.IsNullOrEmpty(ImagePath) && settings.WerteListe != WertelistenType.NurWerteListe;
            // NurDiagramm without an image still prints the list, so the page is never left empty
            // by the setting.
            bool withList = settings.WerteListe != WertelistenType.NurDiagramm || !withChart;

            var pages = new List<List<UIElement>>();
            List<UIElement> body = null;
            // Rows must end at bottom, which is one row height above the footer line at Height -
            // PageMargin.
            double top = 0, bottom = pageSize.Height - PageMargin - rowHeight;

            // The lambda writes to the captured body and top, so every later Add goes to the
            // newest page and top restarts below that page's title block and column header.
            Action newPage = () =>
            {
                body = new List<UIElement>();
                pages.Add(body);
                top = PageMargin + HeaderHeight(settings, columns);
                if (withList)
                {
                    // Beyond the page limit the pages are only counted.
                    if (pages.Count <= MaxPages)
                        body.Add(BuildRow(columns, widths, null, true, false, settings, top, rowHeight));
                    top += rowHeight;
                }
            };

            int rowCount = DataSource == null ? 0 : DataSource.Rows.Count;
            // Estimates the pages for the progress bar, ignoring the title block: 1000 rows at 22
            // on a portrait page give 22000 / (1060.5 - 40) = 21.5, truncated to 21, plus 1, so
            // 22; at least 1.
            ProgressContext.Init(Resources.prgSeiten, Math.Max(1, (int)(rowCount * rowHeight / (bottom - PageMargin)) + 1));
            try
            {
                // The first page is opened before the chart so the image sits below the title
                // block and the column header.
                newPage();

                if (withChart)
                {
                    // Loaded at once, so the file is not held open while the document lives.
                    var bitmap = new BitmapImage();
                    bitmap.BeginInit();
                    bitmap.CacheOption = BitmapCacheOption.OnLoad;
                    // RelativeOrAbsolute accepts a plain file path as well as a full URI.
                    bitmap.UriSource = new Uri(ImagePath, UriKind.RelativeOrAbsolute);
                    bitmap.EndInit();
                    var image = new Image
                    {
                        Source = bitmap,
                        Width = pageSize.Width - 2 * PageMargin,
                        Height = (bottom - top) / (withList ? 2 : 1),
                        Stretch = Stretch.Uniform
                    };
                    Place(image, PageMargin, top);
                    body.Add(image);
                    top += image.Height;
                }

                if (withList && DataSource != null)
                {
                    for (int i = 0; i < rowCount; i++)
                    {
                        DataRow row = DataSource.Rows[i];
                        // A line break in any cell starts a new page before this row, except on
                        // the first row, where it would leave an empty page.
                        bool lineBreak = columns.Any(c => Cell(row, c) != null && Cell(row, c).IsLineBreak);
                        // Keeping with the next row reserves room for two rows, so the pair is not
                        // split across pages; the last row has no next row and never reserves.
                        bool keepWithNext = i + 1 < rowCount && columns.Any(c => Cell(row, c) != null && Cell(row, c).KeepTogetherWithNextLine);
                        double needed = keepWithNext ? 2 * rowHeight : rowHeight;

                        // Example: with top 1040, rowHeight 22 and bottom 1060.5, 1062 exceeds
                        // bottom, so the row moves to a new page.
                        if ((lineBreak && i > 0) || top + needed > bottom)
                        {
                            // Progress is reported and cancellation is checked only at page
                            // breaks; canceling leaves the loop with the pages so far, and the
                            // totals below are still appended.
                            ProgressContext.UpdateProgress(pages.Count);
                            if (ProgressContext.Canceled)
                                break;
                            newPage();
                        }

                        // Beyond MaxPages rows are not built, but top still advances so the page
                        // count stays exact.
                        if (pages.Count <= MaxPages)
                            body.Add(BuildRow(columns, widths, row, false, settings.HasAlternatingRows && i % 2 == 1, settings, top, rowHeight));
                        top += rowHeight;
                    }

                    if (Metadata != null && Metadata.ShowTotalLine && TotalsSource != null)
                    {
                        foreach (DataRow totals in TotalsSource.Rows)
                        {
                            // Totals rows only check their own height; they are not kept with the
                            // data above them.
                            if (top + rowHeight > bottom)
                                newPage();

                            if (pages.Count <= MaxPages)
                                body.Add(BuildRow(columns, widths, totals, true, false, settings, top, rowHeight));
                            top += rowHeight;
                        }
                    }
                }
            }
            finally
            {
                // Runs even when building throws, so the progress window is always closed.
                ProgressContext.Finish();
            }

            // This may exceed MaxPages; the page footers and IsPageLimitExceeded use this full
            // count.
            PageCount = pages.Count;

            int pageNumber = 0;
            foreach (List<UIElement> elements in pages.Take(MaxPages))
            {
                pageNumber++;
                var page = new FixedPage { Width = pageSize.Width, Height = pageSize.Height, Background = Brushes.White };
                // The title block and footer are added per page only now, because "page N of M"
                // needs the final count.
                foreach (UIElement element in BuildHeader(settings, columns, pageSize, pageNumber, pages.Count))
                    page.Children.Add(element);
                foreach (UIElement element in elements)
                    page.Children.Add(element);

                // IAddChild is how a FixedPage is set as the child of a PageContent in code.
                var content = new PageContent();
                ((IAddChild)content).AddChild(page);
                document.Pages.Add(content);
            }

            return document;
        }

        /// <summary>
        /// Returns null when the table has no column of that name or the cell holds anything but a
        /// DataObject, so callers must check for null.
        /// </summary>
        private static DataObject Cell(DataRow row, ColumnDefinition column)
        {
            if (!row.Table.Columns.Contains(column.Name))
                return null;

            return row[column.Name] as DataObject;
        }

        /// <summary>
        /// Fixed widths are taken as they are (and may overflow the page); otherwise the column
        /// widths are scaled to fill the printable width.
        /// </summary>
        private static double[] GetColumnWidths(List<ColumnDefinition> columns, double printableWidth, ExportSettings settings)
        {
            // A width of 0 or less becomes 100, so unsized columns share the space equally.
            double[] widths = columns.Select(c => c.Width > 0 ? c.Width : 100d).ToArray();
            // An empty list is returned unscaled, which also keeps the sum below from being 0.
            if (settings.FixedColumnWidths || widths.Length == 0)
                return widths;

            // Example: widths 100, 200 and 100 on 713.7 give a factor of 713.7 / 400 = 1.784, so
            // about 178.4, 356.9 and 178.4.
            double factor = printableWidth / widths.Sum();
            return widths.Select(w => w * factor).ToArray();
        }

        private static double HeaderHeight(ExportSettings settings, List<ColumnDefinition> columns)
        {
            // The count must match the lines BuildHeader draws: two for the report line and the
            // gap below it, plus one for each optional line and each filter text.
            int lines = 2 + (string.IsNullOrEmpty(settings.Headline) ? 0 : 1)
                        + (string.IsNullOrEmpty(settings.FullTextSearch) ? 0 : 1)
                        + (string.IsNullOrEmpty(settings.HasMoreDataHint) ? 0 : 1)
                        + FilterTexts(columns).Count();
            // Example: FontSize 10, a headline and one filter give 4 * 16 + 10 = 74.
            return lines * (settings.FontSize + 6) + 10;
        }

        /// <summary>
        /// A column can yield two lines, one for each of its filter kinds with an info text; both
        /// HeaderHeight and BuildHeader use this, so their counts agree.
        /// </summary>
        private static IEnumerable<string> FilterTexts(List<ColumnDefinition> columns)
        {
            foreach (ColumnDefinition column in columns)
            {
                if (column.FilterComprehensive != null && !string.IsNullOrEmpty(column.FilterComprehensive.Infotext))
                    yield return Resources.Filter + " " + column.Title + ": " + column.FilterComprehensive.Infotext;
                if (column.FilterAdHoc != null && !string.IsNullOrEmpty(column.FilterAdHoc.Infotext))
                    yield return Resources.Filter + " " + column.Title + ": " + column.FilterAdHoc.Infotext;
            }
        }

        /// <summary>
        /// Title block at the top (report and headline, date, filters) and the footer with user,
        /// client and page number.
        /// </summary>
        private IEnumerable<UIElement> BuildHeader(ExportSettings settings, List<ColumnDefinition> columns, Size pageSize, int page, int pages)
        {
            // The PageInfo is filled here only to derive the texts below; its Visibility values
            // are set but not read in this method.
            var info = new PageInfo
            {
                Bericht = settings.Bericht,
                Headline = settings.Headline,
                Benutzer = settings.Benutzer,
                BenutzerDisplayName = settings.BenutzerDisplayName,
                Mandant = settings.Mandant,
                MandantBezeichnung = settings.MandantBezeichnung,
                PageNumberFormat = settings.PageNumberFormat,
                HeaderHeight = HeaderHeight(settings, columns)
            };
            // Every format other than SeiteNvonM, Simple included, gets the single-number text.
            info.Seite = info.PageNumberFormat == PageNumberFormat.SeiteNvonM
                             ? Resources.sSeiteNofMFormat(page, pages)
                             : Resources.sSeiteNFormat(page);
            // The display name wins; the plain user name is shown only when no display name is
            // set.
            info.Info = string.IsNullOrEmpty(info.BenutzerDisplayName) ? info.Benutzer : info.BenutzerDisplayName;
            bool doubleTitle = !string.IsNullOrEmpty(info.Headline);
            info.DoubleTitle = doubleTitle ? Visibility.Visible : Visibility.Collapsed;
            info.SingleTitleFirst = doubleTitle ? Visibility.Collapsed : Visibility.Visible;
            info.SingleTitleSecond = Visibility.Collapsed;

            double lineHeight = settings.FontSize + 6;
            double y = PageMargin;
            double width = pageSize.Width - 2 * PageMargin;

            // Report name and date share the first line, one left-aligned and one right-aligned at
            // the same y.
            yield return Text(info.Bericht, PageMargin, y, width, settings.FontSize + 4, FontWeights.Bold, TextAlignment.Left);
            yield return Text(info.Datum, PageMargin, y, width, settings.FontSize, FontWeights.Normal, TextAlignment.Right);
            // The extra 4 makes room for the report name, which is 4 points larger than the base
            // font.
            y += lineHeight + 4;

            if (doubleTitle)
            {
                yield return Text(info.Headline, PageMargin, y, width, settings.FontSize + 2, FontWeights.SemiBold, TextAlignment.Left);
                y += lineHeight;
            }

            if (!string.IsNullOrEmpty(settings.FullTextSearch))
            {
                yield return Text(Resources.FullTextSearchDisplayTextFormat(settings.FullTextSearch), PageMargin, y, width, settings.FontSize, FontWeights.Normal, TextAlignment.Left);
                y += lineHeight;
            }

            foreach (string filter in FilterTexts(columns))
            {
                yield return Text(filter, PageMargin, y, width, settings.FontSize, FontWeights.Normal, TextAlignment.Left);
                y += lineHeight;
            }

            if (!string.IsNullOrEmpty(settings.HasMoreDataHint))
            {
                // As the last line of the block it does not advance y.
                yield return Text(settings.HasMoreDataHint, PageMargin, y, width, settings.FontSize, FontWeights.Normal, TextAlignment.Left);
            }

            // The footer line starts at the bottom margin itself, below the last row, which must
            // end one row height above it.
            double footer = pageSize.Height - PageMargin;
            // The client appears as "name (number)" only when a name is set; otherwise the footer
            // shows the user alone.
            string client = string.IsNullOrEmpty(info.MandantBezeichnung) ? "" : info.MandantBezeichnung + " (" + info.Mandant + ")";
            yield return Text(info.Info + (string.IsNullOrEmpty(client) ? "" : " - " + client), PageMargin, footer, width, settings.FontSize, FontWeights.Normal, TextAlignment.Left);
            yield return Text(info.Seite, PageMargin, footer, width, settings.FontSize, FontWeights.Normal, TextAlignment.Right);
        }

        /// <summary>
        /// One table row; header and totals rows are bold. Cells show the traffic light of their
        /// column as the column asks for it.
        /// </summary>
        private static UIElement BuildRow(List<ColumnDefinition> columns, double[] widths, DataRow row, bool bold, bool alternate, ExportSettings settings, double top, double height)
        {
            // The canvas is as wide as all columns, which with fixed widths can exceed the
            // printable width.
            var canvas = new Canvas { Width = widths.Sum(), Height = height };
            if (alternate)
                canvas.Background = new SolidColorBrush(Color.FromRgb(0xEE, 0xEE, 0xEE));

            double x = 0;
            for (int i = 0; i < columns.Count; i++)
            {
                ColumnDefinition column = columns[i];
                string text;
                Brush foreground = Brushes.Black;
                TrafficLightColor? light = null;

                // A null row is the column header, showing titles.
                if (row == null)
                {
                    text = column.Title;
                }
                else
                {
                    DataObject cell = Cell(row, column);
                    object value = cell == null ? null : cell.Value;
                    text = value == null ? "" : value.ToString();

                    // A cell lamp needs both a DataObject cell and a column whose lamp kind is not
                    // Disabled.
                    if (cell != null && column.TrafficLight != TrafficLightType.Disabled)
                    {
                        // ColoredValue paints the text in the lamp colour instead of drawing a
                        // lamp; every other kind draws one.
                        if (column.TrafficLight == TrafficLightType.ColoredValue)
                            foreground = LightBrush(cell.Color);
                        else
                            light = cell.Color;

                        // AsValue keeps only the lamp, so the text is blanked.
                        if (column.TrafficLight == TrafficLightType.AsValue)
                            text = "";
                    }
                }

                double textLeft = x + CellPadding;
                double textWidth = Math.Max(0, widths[i] - 2 * CellPadding);
                // Example: width 100 and FontSize 10 leave 94 for text; a lamp cuts that to 94 -
                // 10 - 3 = 81, and BeforeValue moves the text 13 to the right.
                if (light.HasValue)
                {
                    double size = settings.FontSize;
                    // AfterValue puts the lamp at the right edge, AsValue centres it, and
                    // BeforeValue starts at the text position; the lamp is centred vertically in
                    // the row.
                    double lightLeft = column.TrafficLight == TrafficLightType.AfterValue ? x + widths[i] - CellPadding - size : textLeft;
                    if (column.TrafficLight == TrafficLightType.AsValue)
                        lightLeft = x + (widths[i] - size) / 2;
                    var ellipse = new Ellipse { Width = size, Height = size, Fill = LightBrush(light.Value) };
                    Place(ellipse, lightLeft, (height - size) / 2);
                    canvas.Children.Add(ellipse);

                    textWidth = Math.Max(0, textWidth - size - CellPadding);
                    if (column.TrafficLight == TrafficLightType.BeforeValue)
                        textLeft += size + CellPadding;
                }

                // Header titles are always left-aligned; data and totals use the column alignment.
                var block = Text(text, textLeft, CellPadding, textWidth, settings.FontSize, bold ? FontWeights.Bold : FontWeights.Normal,
                                 row == null ? TextAlignment.Left : column.Alignment);
                block.Foreground = foreground;
                canvas.Children.Add(block);

                x += widths[i];
                // Separators go between columns only, never after the last one.
                if (settings.HasColumnLines && i < columns.Count - 1)
                    canvas.Children.Add(new Line { X1 = x, X2 = x, Y1 = 0, Y2 = height, Stroke = Brushes.Gray, StrokeThickness = 0.5 });
            }

            // Header and totals rows, passed in as bold, always get a thicker bottom line, even
            // when row lines are off.
            if (settings.HasRowLines || bold)
                canvas.Children.Add(new Line { X1 = 0, X2 = canvas.Width, Y1 = height, Y2 = height, Stroke = Brushes.Gray, StrokeThickness = bold ? 1 : 0.5 });

            Place(canvas, PageMargin, top);
            return canvas;
        }

        /// <summary>
        /// Green is also returned for any value other than Red and Yellow.
        /// </summary>
        private static Brush LightBrush(TrafficLightColor color)
        {
            switch (color)
            {
                case TrafficLightColor.Red:
                    return Brushes.Red;
                case TrafficLightColor.Yellow:
                    return Brushes.Gold;
                default:
                    return Brushes.Green;
            }
        }

        /// <summary>
        /// A null text prints as empty, and text longer than the width is cut with an ellipsis.
        /// </summary>
        private static TextBlock Text(string text, double left, double top, double width, double fontSize, FontWeight weight, TextAlignment alignment)
        {
            var block = new TextBlock
            {
                Text = text ?? "",
                Width = width,
                FontSize = fontSize,
                FontWeight = weight,
                TextAlignment = alignment,
                TextTrimming = TextTrimming.CharacterEllipsis
            };
            Place(block, left, top);
            return block;
        }

        /// <summary>
        /// Sets left and top through the FixedPage attached properties, which a FixedPage uses to
        /// place its direct children.
        /// </summary>
        private static void Place(UIElement element, double left, double top)
        {
            FixedPage.SetLeft(element, left);
            FixedPage.SetTop(element, top);
        }

        #endregion

        #region Print

        /// <summary>
        /// Prints the document (built first if needed). Printer: the configured printer, or the
        /// default one. PDF and e-mail: the printer the host names through RequestPrinter; no name
        /// means nothing is printed. After an e-mail print, RequestEMail hands the file to the
        /// host.
        /// </summary>
        public void Print()
        {
            // The configured printer name is the starting value; for Printer an empty name means
            // the default printer.
            ExportSettings settings = Configuration ?? new ExportSettings();
            var args = new RequestArgs("", settings.PrinterName, settings.Bericht);

            if (exportDestination == ExportDestination.Pdf || exportDestination == ExportDestination.Email)
            {
                // Cleared so that Pdf and Email never fall back to the configured printer; only
                // the host's answer counts.
                args.PrinterName = "";
                if (RequestPrinter != null)
                    RequestPrinter(this, args);

                // Without a handler or a name the method returns silently, before any document is
                // built.
                if (string.IsNullOrEmpty(args.PrinterName))
                    return;
            }

            // A document from an earlier GenerateXPS, such as the preview, is reused as it is.
            if (_document == null)
                GenerateXPS(false);

            // A failed build or an oversize document prints nothing; GenerateXPS(false) has
            // already reported either case.
            if (_document == null || IsPageLimitExceeded)
                return;

            if (StartedPrinting != null)
                StartedPrinting(this, new EventArgs());

            try
            {
                // FindPrintQueue throws when the name is unknown; the catch below reports it like
                // any print error.
                PrintQueue queue = string.IsNullOrEmpty(args.PrinterName)
                                       ? LocalPrintServer.GetDefaultPrintQueue()
                                       : FindPrintQueue(args.PrinterName);

                PrintTicket ticket = queue.DefaultPrintTicket;
                // A copy count of 0 or less still prints one copy.
                ticket.CopyCount = Math.Max(1, (int)settings.CopyCount);
                // The ticket orientation must match the page size BuildDocument chose, or the
                // pages would be rotated on paper.
                ticket.PageOrientation = settings.PageOrientation == Orientation.Horizontal
                                             ? System.Printing.PageOrientation.Landscape
                                             : System.Printing.PageOrientation.Portrait;

                XpsDocumentWriter writer = PrintQueue.CreateXpsDocumentWriter(queue);
                // The paginator limits the output to PrintFromPage..PrintToPage of the built
                // pages.
                writer.Write(new PageRangePaginator(_document.DocumentPaginator, PrintFromPage, PrintToPage), ticket);
            }
            catch (Exception ex)
            {
                TraceLog.Logger.Error(LogMessageBuilder.CreateExceptionMessage(ex, true));
                if (ErrorOccurred != null)
                    ErrorOccurred(this, new ErrorArgs(ex, true));
                return;
            }

            // The e-mail request follows only a write that did not throw, and it carries the
            // printer name the host chose.
            if (exportDestination == ExportDestination.Email && RequestEMail != null)
                RequestEMail(this, args);
        }

        /// <summary>
        /// The local or connected (network) printer with the given full name.
        /// </summary>
        internal static PrintQueue FindPrintQueue(string printerName)
        {
            // Searches local and connected queues and takes the first whose full name matches,
            // ignoring case.
            PrintQueue queue = new LocalPrintServer()
                .GetPrintQueues(new[] { EnumeratedPrintQueueTypes.Local, EnumeratedPrintQueueTypes.Connections })
                .FirstOrDefault(q => string.Equals(q.FullName, printerName, StringComparison.OrdinalIgnoreCase));

            // The exception message is the printer name that was not found.
            if (queue == null)
                throw new InvalidOperationException(printerName);

            return queue;
        }

        /// <summary>
        /// Passes on the pages from..to (one-based) of another paginator; 0 means first or last.
        /// </summary>
        private class PageRangePaginator : DocumentPaginator
        {
            /// <summary>
            /// The wrapped paginator; every page and the page size come from it.
            /// </summary>
            private readonly DocumentPaginator _inner;
            /// <summary>
            /// Zero-based index of the first passed page.
            /// </summary>
            private readonly int _first;
            /// <summary>
            /// Number of passed pages, fixed when the paginator is created.
            /// </summary>
            private readonly int _count;

            public PageRangePaginator(DocumentPaginator inner, int fromPage, int toPage)
            {
                _inner = inner;
                int total = inner.PageCount;
                // Example: with 10 pages, from 0 gives index 0; from 3 gives index 2; from 12 is
                // held at the last page, index 9.
                _first = Math.Min(Math.Max(fromPage, 1), Math.Max(total, 1)) - 1;
                // Example: to 0 or to 15 with 10 pages both mean page 10; to 5 means page 5.
                int last = toPage <= 0 || toPage > total ? total : toPage;
                // A start after the end gives 0 pages, e.g. from 8 to 5: 5 - 7 = -2, so 0.
                _count = Math.Max(0, last - _first);
            }

            public override DocumentPage GetPage(int pageNumber)
            {
                // Maps the range-relative index to the wrapped document, e.g. index 0 of the range
                // 3..5 is page index 2.
                return _inner.GetPage(pageNumber + _first);
            }

            public override bool IsPageCountValid
            {
                // The count is computed once in the constructor, so it is reported as final.
                get { return true; }
            }

            public override int PageCount
            {
                get { return _count; }
            }

            public override Size PageSize
            {
                get { return _inner.PageSize; }
                // Setting the size changes the wrapped paginator itself.
                set { _inner.PageSize = value; }
            }

            public override IDocumentPaginatorSource Source
            {
                get { return _inner.Source; }
            }
        }

        #endregion
    }
}

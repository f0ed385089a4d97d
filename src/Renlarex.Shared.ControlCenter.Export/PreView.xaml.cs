/*
 * Shows a print preview of an export and lets the user change its print settings. The constructor
 * applies the theme, sets the texts, fills the lists, has the presenter build the pages with
 * GenerateXPS, and then shows them; _loading stays true until this is done, so handlers ignore the
 * values set during setup. The handlers write into the shared ExportSettings object (also the
 * DataContext). Layout changes rebuild and redisplay the pages. Printer, copy and zoom changes are
 * only stored. Each accepted change is then reported through NotifyConfigurationChanged.
 */
using System;
using System.Drawing.Printing;
using System.Linq;
using System.Windows;
using System.Windows.Controls;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Print preview of an export: the generated pages and the settings of the print (printer,
    /// copies, format, pages, lines, font). Each change of a setting rebuilds the pages and is
    /// reported to the host through the presenter's ConfigurationChanged.
    /// </summary>
    public partial class PreView : UserControl
    {
        /// <summary>
        /// Upper limit for copies: a larger typed number is replaced by this value after a warning,
        /// and a count from the printer dialog is clamped to it.
        /// </summary>
        private const int MaxCopies = 99;
        /// <summary>
        /// Only these sizes can be chosen. A stored size not in the list, such as 13, leaves the
        /// combo empty, and Setting_Changed then keeps the stored size.
        /// </summary>
        private static readonly double[] FontSizes = { 6, 7, 8, 9, 10, 11, 12, 14 };

        private readonly ExportPresenter _presenter;
        private readonly ExportSettings _settings;
        /// <summary>
        /// Handlers return early while this is true, so filling the controls in FillLists does not
        /// rebuild pages or report changes.
        /// </summary>
        private bool _loading = true;

        public PreView(ExportPresenter presenter)
        {
            Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.ApplyControlCenterSilverGreenTheme(this);
            InitializeComponent();

            _presenter = presenter;
            // Without a presenter configuration, a new ExportSettings is used, with one copy, font
            // size 8, portrait, and the value list plus diagram.
            _settings = presenter.Configuration ?? new ExportSettings();
            DataContext = _settings;

            SetTexts();
            FillLists();

            // The pages must exist before ShowDocument, which reads Document and
            // IsPageLimitExceeded from the presenter.
            _presenter.GenerateXPS(true);
            ShowDocument();
            // From here on, changes made by the user reach the handlers.
            _loading = false;
        }

        /// <summary>
        /// True when the data needs more pages than one export may print.
        /// </summary>
        public bool IsPageLimitExceeded
        {
            get { return _presenter.IsPageLimitExceeded; }
        }

        private void SetTexts()
        {
            PrinterLabel.Text = StringResourceProvider.lbDrucker;
            PrinterSettingsButton.Content = StringResourceProvider.btDruckerEinstellung;
            CopiesLabel.Text = StringResourceProvider.lbAnzahl;
            FormatLabel.Text = StringResourceProvider.lbFormat;
            PortraitRadio.Content = StringResourceProvider.cbAnsichtHoch;
            LandscapeRadio.Content = StringResourceProvider.cbAnsichtQuer;
            PagesGroup.Header = StringResourceProvider.grpSeiten;
            AllPagesRadio.Content = StringResourceProvider.radioAlleSeiten;
            PageRangeRadio.Content = Properties.Resources.radioSeitenAuswahl;
            FromLabel.Text = StringResourceProvider.lbSeitenVon;
            ToLabel.Text = StringResourceProvider.lbSeitenBis;
            ColumnLinesCheck.Content = StringResourceProvider.chkSpaltenlinien;
            RowLinesCheck.Content = StringResourceProvider.chkZeilenlinien;
            AlternatingCheck.Content = StringResourceProvider.chkTabelliereffekt;
            FixedWidthCheck.Content = StringResourceProvider.chkFixedColumnWidth;
            FontLabel.Text = StringResourceProvider.lbFont;
            OpenFileCheck.Content = StringResourceProvider.chkOpenFile;
            PreviewGroup.Header = StringResourceProvider.grpVorschau;
            FitWidthButton.Content = StringResourceProvider.btOptBreite;
            FitHeightButton.Content = StringResourceProvider.btOptHoehe;
            FirstButton.ToolTip = StringResourceProvider.ttFirst;
            PreviousButton.ToolTip = StringResourceProvider.ttPrevious;
            NextButton.ToolTip = StringResourceProvider.ttNext;
            LastButton.ToolTip = StringResourceProvider.ttLast;

            // The printer choice belongs to printing only; PDF and e-mail get their printer
            // from the host, and only a PDF file can be opened afterwards.
            bool toPrinter = _presenter.Destination == ExportDestination.Printer;
            PrinterLabel.Visibility = toPrinter ? Visibility.Visible : Visibility.Collapsed;
            PrinterPanel.Visibility = toPrinter ? Visibility.Visible : Visibility.Collapsed;
            CopiesPanel.Visibility = toPrinter ? Visibility.Visible : Visibility.Collapsed;
            OpenFileCheck.Visibility = _presenter.Destination == ExportDestination.Pdf ? Visibility.Visible : Visibility.Collapsed;

            // Printer, and any other destination, gets the print text.
            switch (_presenter.Destination)
            {
                case ExportDestination.Pdf:
                    StartButton.Content = Properties.Resources.btStartPdf;
                    break;
                case ExportDestination.Email:
                    StartButton.Content = Properties.Resources.btStartEmail;
                    break;
                default:
                    StartButton.Content = Properties.Resources.btStartPrint;
                    break;
            }
        }

        private void FillLists()
        {
            // A new PrinterSettings carries the system default printer, which is marked in the
            // list and used when no printer is stored.
            string defaultPrinter = new PrinterSettings().PrinterName;
            PrinterCombo.ItemsSource = PrinterSettings.InstalledPrinters.Cast<string>()
                                                      .Select(p => new PrinterComboBoxElement { PrinterName = p, IsDefault = p == defaultPrinter })
                                                      .ToList();
            // If the stored printer is no longer installed, FirstOrDefault gives null and no
            // printer is selected.
            string selected = string.IsNullOrEmpty(_settings.PrinterName) ? defaultPrinter : _settings.PrinterName;
            PrinterCombo.SelectedItem = ((System.Collections.Generic.List<PrinterComboBoxElement>)PrinterCombo.ItemsSource)
                .FirstOrDefault(p => p.PrinterName == selected);

            // A stored count of 0 or less is shown as 1. The setting itself changes only when the
            // user edits the box.
            CopiesBox.Text = Math.Max((short)1, _settings.CopyCount).ToString();

            // In the order of WertelistenType.
            ValueListCombo.ItemsSource = new[] { StringResourceProvider.cbiDiagrammUndWerteliste, StringResourceProvider.cbiDiagramm, StringResourceProvider.cbiWerteliste };
            // The index equals the integer value of WertelistenType, so the array order above must
            // follow the enum.
            ValueListCombo.SelectedIndex = (int)_settings.WerteListe;
            // The value list and diagram choice is hidden when the presenter has no image path.
            ValueListCombo.Visibility = string.IsNullOrEmpty(_presenter.ImagePath) ? Visibility.Collapsed : Visibility.Visible;

            FontSizeCombo.ItemsSource = FontSizes;
            // Contains compares the exact double, and the item is boxed so it matches the boxed
            // array element.
            FontSizeCombo.SelectedItem = FontSizes.Contains(_settings.FontSize) ? (object)_settings.FontSize : null;
        }

        private void ShowDocument()
        {
            // Too many pages disable the start button, and the message names MaxPages and the
            // actual page count.
            if (_presenter.IsPageLimitExceeded)
            {
                PageLimitText.Text = Properties.Resources.MsgPageLimitFormat(ExportPresenter.MaxPages, _presenter.PageCount);
                PageLimitText.Visibility = Visibility.Visible;
                StartButton.IsEnabled = false;
            }
            else
            {
                PageLimitText.Visibility = Visibility.Collapsed;
                StartButton.IsEnabled = true;
            }

            Viewer.Document = _presenter.Document;
            // The zoom mode is applied again after each rebuild because a new document is set.
            if (_settings.Fit2Height)
                Viewer.FitToHeight();
            else
                Viewer.FitToWidth();
        }

        private void Setting_Changed(object sender, RoutedEventArgs e)
        {
            if (_loading)
                return;

            // An index of -1 or a null font selection keeps the stored value.
            if (ValueListCombo.SelectedIndex >= 0)
                _settings.WerteListe = (WertelistenType)ValueListCombo.SelectedIndex;
            if (FontSizeCombo.SelectedItem != null)
                _settings.FontSize = (double)FontSizeCombo.SelectedItem;

            // The pages are rebuilt before they are shown, and the host is told only after that.
            _presenter.GenerateXPS(true);
            ShowDocument();
            _presenter.NotifyConfigurationChanged();
        }

        private void PrinterCombo_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            var printer = PrinterCombo.SelectedItem as PrinterComboBoxElement;
            // Printer changes are stored and reported without rebuilding the pages.
            if (_loading || printer == null)
                return;

            _settings.PrinterName = printer.PrinterName;
            _presenter.NotifyConfigurationChanged();
        }

        private void CopiesBox_TextChanged(object sender, TextChangedEventArgs e)
        {
            if (_loading)
                return;

            short copies;
            // Empty, non-numeric, zero, negative or out-of-range text is ignored, and the last
            // valid CopyCount stays.
            if (!short.TryParse(CopiesBox.Text, out copies) || copies < 1)
                return;

            // For example, 150 shows the warning and sets the text to 99. That raises TextChanged
            // again, and that second pass stores 99.
            if (copies > MaxCopies)
            {
                MessageBox.Show(Properties.Resources.ExtendedPrintOptionsError, Properties.Resources.WTitelDruck, MessageBoxButton.OK, MessageBoxImage.Warning);
                CopiesBox.Text = MaxCopies.ToString();
                return;
            }

            _settings.CopyCount = copies;
            // The unit text is singular only for exactly one copy.
            CopiesUnit.Text = copies == 1 ? Properties.Resources.cbCopiesSingular : Properties.Resources.cbCopiesPlural;
            _presenter.NotifyConfigurationChanged();
        }

        private void PrinterSettingsButton_Click(object sender, RoutedEventArgs e)
        {
            var dialog = new PrintDialog();
            // A stored printer is preselected in the dialog.
            if (!string.IsNullOrEmpty(_settings.PrinterName))
            {
                try
                {
                    dialog.PrintQueue = ExportPresenter.FindPrintQueue(_settings.PrinterName);
                }
                catch (Exception)
                {
                    // An unknown printer leaves the dialog on the default printer.
                }
            }

            if (dialog.ShowDialog() == true)
            {
                _settings.PrinterName = dialog.PrintQueue.FullName;
                if (dialog.PrintTicket.CopyCount.HasValue)
                    CopiesBox.Text = Math.Min(dialog.PrintTicket.CopyCount.Value, MaxCopies).ToString();
                _presenter.NotifyConfigurationChanged();
            }
        }

        private void StartButton_Click(object sender, RoutedEventArgs e)
        {
            // 0 and 0 stand for all pages. A box that fails to parse gives 0, so "3" and "x" print
            // from 3 with 0 as the end.
            int from = 0, to = 0;
            if (PageRangeRadio.IsChecked == true)
            {
                int.TryParse(FromBox.Text, out from);
                int.TryParse(ToBox.Text, out to);
            }

            _presenter.PrintFromPage = from;
            _presenter.PrintToPage = to;
            _presenter.Print();
        }

        private void FitWidthButton_Click(object sender, RoutedEventArgs e)
        {
            // The zoom buttons change only the view and the stored flag. The pages are not
            // rebuilt.
            _settings.Fit2Height = false;
            Viewer.FitToWidth();
            _presenter.NotifyConfigurationChanged();
        }

        private void FitHeightButton_Click(object sender, RoutedEventArgs e)
        {
            _settings.Fit2Height = true;
            Viewer.FitToHeight();
            _presenter.NotifyConfigurationChanged();
        }

        /// <summary>
        /// Page navigation only moves the viewer and changes no settings.
        /// </summary>
        private void FirstButton_Click(object sender, RoutedEventArgs e)
        {
            Viewer.FirstPage();
        }

        private void PreviousButton_Click(object sender, RoutedEventArgs e)
        {
            Viewer.PreviousPage();
        }

        private void NextButton_Click(object sender, RoutedEventArgs e)
        {
            Viewer.NextPage();
        }

        private void LastButton_Click(object sender, RoutedEventArgs e)
        {
            Viewer.LastPage();
        }
    }
}

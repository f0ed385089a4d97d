/*
 * Shows a print dialog where the user picks a printer and tray for the first page and, for
 * correspondence reports, for the following and last pages, plus a copy count. All of these are
 * kept as string parameters on the ReportViewerViewModel. The constructor binds the printer lists,
 * restores the saved parameters and lays the rows out by report type; BtnPrintClick writes every
 * selection back and starts printing. SelectedPrinterChanged refills a row's tray list through
 * GetPaperSources and copies choices down from row 1 to row 2 and from row 2 to row 3, so a
 * printer must be set before its tray.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;

using Renlarex.Shared.RealTimeData.Common;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;

namespace Renlarex.Shared.ReportViewerControl {
    public class PrintWithSettingsForm : BorderlessForm {
        /// <summary>
        /// The outer try stops all later setup at the first unguarded failure and shows no error.
        /// Each saved parameter below has its own try, so one bad value does not block the others.
        /// </summary>
        public PrintWithSettingsForm(ReportViewerViewModel vm) {
            try {
                InitializeComponent();
                _vm = vm;
                Text = ReportingLocalizationManager.Get("Caption_PrintWithSettings");
                // All three printer boxes share one handler, which tells them apart by sender.
                CboPrinter1.SelectedValueChanged += SelectedPrinterChanged;
                CboPrinter2.SelectedValueChanged += SelectedPrinterChanged;
                CboPrinter3.SelectedValueChanged += SelectedPrinterChanged;

                // DataSources setzen
                IEnumerable<KeyValuePairString> printersCbo1 = Constants.GetPrinters(!_vm.DoNotAllowEMail);
                List<KeyValuePairString> printersCbo2 = new List<KeyValuePairString>();
                List<KeyValuePairString> printersCbo3 = new List<KeyValuePairString>();
                // Rows 2 and 3 offer the same printers as row 1 minus the mail and PDF entries.
                // Mail or PDF output is only chosen for the first page, where it disables the
                // other rows.
                foreach (KeyValuePairString printer in printersCbo1) {
                    // Here both markers are compared exactly against the Key, so an entry is
                    // dropped only when its Key is exactly one of the two strings.
                    if (printer.Key != "<Sage 100 E-Mail>" &&
                        printer.Key != "PDF-XChange")
                    {
                        printersCbo2.Add(printer);
                        printersCbo3.Add(printer);
                    }
                }

                // Each binding selects the box's first entry and can fire SelectedPrinterChanged,
                // so order matters. Row 1 is bound before rows 2 and 3, and whatever the handler
                // copies into those rows at this point is replaced when they are bound and set to
                // their own first entry.
                SetDataSource(CboPrinter1, printersCbo1);
                SetDataSource(CboPrinter2, printersCbo2);
                SetDataSource(CboPrinter3, printersCbo3);

                // Parameter ermitteln
                try {
                    // Each printer is restored before its own tray, because restoring a printer
                    // fires the handler that resets and refills that row's tray box; setting the
                    // tray first would have it overwritten.
                    SetPrinterValue(CboPrinter1, _vm.GetParameterValue("$StandardPrinter"));
                }
                catch {
                    // ignore
                }

                try {
                    SetPaperBinValue(CboPaperBin1, _vm.GetParameterValue("$PaperBin1"));
                }
                catch {
                    // ignore
                }

                // Restoring printer 1 has already copied its printer and tray into row 2, and on
                // into row 3. These explicit values override that copy only when they match an
                // entry; an unmatched value leaves the copied one in place.
                try {
                    SetPrinterValue(CboPrinter2, _vm.GetParameterValue("$PaperBin2Printer"));
                }
                catch {
                    // ignore
                }

                try {
                    SetPaperBinValue(CboPaperBin2, _vm.GetParameterValue("$PaperBin2"));
                }
                catch {
                    // ignore
                }

                try {
                    SetPrinterValue(CboPrinter3, _vm.GetParameterValue("$PaperBin3Printer"));
                }
                catch {
                    // ignore
                }

                try {
                    SetPaperBinValue(CboPaperBin3, _vm.GetParameterValue("$PaperBin3"));
                }
                catch {
                    // ignore
                }

                // Anzahl Kopien setzen
                int copies;
                // Leaves the copies box empty when the parameter is missing or not a whole number.
                // NumCopiesLeave only turns that into 1 once the box has had focus.
                if (int.TryParse(_vm.GetParameterValue("$Copies"), out copies)) {
                    NumCopies.Text = copies.ToString(CultureInfo.InvariantCulture);
                }

                // Any report type name that does not parse is treated as Undefined, which gets the
                // single printer/tray layout.
                if (!Enum.TryParse(_vm.GetParameterValue("$ReportTypeName"), out ReportPartType reportType)) {
                    reportType = ReportPartType.Undefined;
                }
                // Layout runs last, after all values are in place, and it does not change any
                // selection.
                InitControls(reportType);
            }
            catch {
                // ignore;
            }
        }

        /// <summary>
        /// Lays out rows at a 25 px pitch starting at y = 39; labels sit at x = 9 and input panels
        /// at x = 140. A Correspondence report shows six rows, with Copies at row 6 (y = 189) and a height
        /// of 295. Every other type shows two rows, with Copies at row 2 (y = 89) and a height of
        /// 215.
        /// </summary>
        private void InitControls(ReportPartType reportType) {
            // panelIndex counts rows from 0, so row n sits at y = 39 + 25n. The first tray row
            // therefore lands at y = 64, one pixel above its designer position of 65.
            try {
                int panelIndex = 0;
                LblPrinter1.Location = new Point(9, 39 + panelIndex * 25);
                LblPrinter1.Text = ReportingLocalizationManager.Get("Caption_PrinterFirstPage");
                PnlPrinter1.Location = new Point(140, 39 + panelIndex * 25);

                panelIndex++;
                LbLPaperBin1.Location = new Point(9, 39 + panelIndex * 25);
                LbLPaperBin1.Text = ReportingLocalizationManager.Get("Caption_TrayFirstPage");
                PnlPaperBin1.Location = new Point(140, 39 + panelIndex * 25);

                panelIndex++;
                // Only ReportPartType.Correspondence keeps rows 2 and 3. Undefined, which the
                // constructor uses for unparseable names, and every other value take the default
                // branch.
                switch (reportType) {
                case ReportPartType.Correspondence:
                    LblPrinter2.Location = new Point(9, 39 + panelIndex * 25);
                    LblPrinter2.Text = ReportingLocalizationManager.Get("Caption_PrinterFollowingPages");
                    PnlPrinter2.Location = new Point(140, 39 + panelIndex * 25);
                    panelIndex++;
                    LblPaperBin2.Location = new Point(9, 39 + panelIndex * 25);
                    LblPaperBin2.Text = ReportingLocalizationManager.Get("Caption_TrayFollowingPages");
                    PnlPaperBin2.Location = new Point(140, 39 + panelIndex * 25);

                    panelIndex++;
                    LblPrinter3.Location = new Point(9, 39 + panelIndex * 25);
                    LblPrinter3.Text = ReportingLocalizationManager.Get("Caption_PrinterLastPage");
                    PnlPrinter3.Location = new Point(140, 39 + panelIndex * 25);
                    panelIndex++;
                    LblPaperBin3.Location = new Point(9, 39 + panelIndex * 25);
                    LblPaperBin3.Text = ReportingLocalizationManager.Get("Caption_TrayLastPage");
                    PnlPaperBin3.Location = new Point(140, 39 + panelIndex * 25);
                    panelIndex++;
                    // Minimum and maximum height are pinned to the same value, so the user can
                    // resize the width only.
                    MaximumSize = new Size(MaximumSize.Width, 295);
                    MinimumSize = new Size(MinimumSize.Width, 295);
                    Height = 295;
                    break;
                default:
                    // With a single printer row, the first-page captions set just above are
                    // replaced by plain printer and tray captions.
                    LblPrinter1.Text = ReportingLocalizationManager.Get("Caption_Printer");
                    LbLPaperBin1.Text = ReportingLocalizationManager.Get("Caption_Tray");
                    // Hiding does not clear these rows: choosing a printer in row 1 still copies
                    // it into rows 2 and 3, and BtnPrintClick still saves their values.
                    LblPrinter2.Visible = false;
                    PnlPrinter2.Visible = false;
                    LblPaperBin2.Visible = false;
                    PnlPaperBin2.Visible = false;
                    LblPrinter3.Visible = false;
                    PnlPrinter3.Visible = false;
                    LblPaperBin3.Visible = false;
                    PnlPaperBin3.Visible = false;
                    MaximumSize = new Size(MaximumSize.Width, 215);
                    MinimumSize = new Size(MinimumSize.Width, 215);
                    Height = 215;
                    break;
                }

                // The buttons are anchored to the bottom right, so the Height set above moves them
                // with the form's bottom edge; only the labels and panels are placed here.
                LblCpoies.Location = new Point(9, 39 + panelIndex * 25);
                LblCpoies.Text = ReportingLocalizationManager.Get("Caption_Copies");
                PnlCopies.Location = new Point(140, 39 + panelIndex * 25);
            }
            catch {
                // ignore
            }
        }

        /// <summary>
        /// DataSource is reset to null first so rebinding always rebinds, even when a box is given
        /// a list again. Selecting index 0 raises SelectedValueChanged, which for printer boxes
        /// triggers the tray refill.
        /// </summary>
        private static void SetDataSource(ComboBox cbo, object dataSource) {
            try {
                cbo.DataSource   = null;
                cbo.DataSource   = dataSource;
                // The list shows Value while SelectedValue returns Key. GetCboValue and the
                // restore helpers depend on this split, so a printer box yields the printer name
                // and a tray box the RawKind text.
                cbo.DisplayMember = @"Value";
                cbo.ValueMember   = @"Key";
                // An empty list leaves no selection, so GetCboValue returns an empty string for
                // this box.
                if (cbo.Items.Count > 0) {
                    cbo.SelectedIndex = 0;
                }
            }
            catch {
                // ignore
            }
        }

        /// <summary>
        /// Returns the trays of a printer, with a localized default entry whose Key is "0" always
        /// listed first. An empty name falls back to the printer a fresh PrinterSettings reports.
        /// On any failure the list gathered so far is returned, never null.
        /// </summary>
        private static IList<KeyValuePairString> GetPaperSources(string printerName) {
            // Rückgabe: Value = Name, Key = RawKind
            List<KeyValuePairString> paperSources = new List<KeyValuePairString>();
            try {
                // A new PrinterSettings starts on the system default printer, which is why its
                // name serves as the fallback.
                PrinterSettings printerSettings    = new PrinterSettings();
                string           currentPrinterName = printerSettings.PrinterName;
                if (string.IsNullOrEmpty(printerName)) {
                    printerName = currentPrinterName;
                }

                // Placeholder names starting with "<" are resolved to an installed printer. Tray
                // lookup needs a real name, and an unresolved placeholder leaves PaperSources to
                // whatever PrinterSettings reports for that name.
                printerSettings.PrinterName = GetRealPrinterName(printerName);
                // Key "0" lets a saved tray value of "0" select this entry through the numeric
                // path of SetPaperBinValue.
                KeyValuePairString defaultpaperSource = new KeyValuePairString {
                    Value = ReportingLocalizationManager.Get("DefaultTray"),
                    Key   = "0"
                };
                paperSources.Add(defaultpaperSource);
                // A SortedList keyed by source name drops duplicate names, keeping the first
                // RawKind seen. The trays after the default entry therefore come out ordered by
                // name, not in driver order.
                SortedList printersWorkingCopy = new SortedList();
                // For example, sources "Tray 2" (261), "Auto" (7) and "Tray 2" (262) yield the
                // default entry, then "Auto" with Key "7", then "Tray 2" with Key "261". Sources
                // whose name fails Constants.HasValidChars are skipped.
                foreach (PaperSource paperSource in printerSettings.PaperSources) {
                    if (Constants.HasValidChars(paperSource.SourceName) && !printersWorkingCopy.ContainsKey(paperSource.SourceName)) {
                        printersWorkingCopy.Add(paperSource.SourceName, paperSource.RawKind);
                    }
                }

                foreach (DictionaryEntry de in printersWorkingCopy) {
                    KeyValuePairString paperSource = new KeyValuePairString {
                        Value = de.Key.ToString(),
                        Key   = de.Value.ToString()
                    };
                    // Contains relies on KeyValuePairString equality; with reference equality this
                    // check never filters anything.
                    if (!paperSources.Contains(paperSource)) {
                        paperSources.Add(paperSource);
                    }
                }

                printerSettings.PrinterName = currentPrinterName;
            }
            catch {
                // ignore
            }

            return paperSources;
        }

        /// <summary>
        /// Only "&lt;Standarddrucker&gt;" is resolved, to the installed printer flagged as default.
        /// Any other "&lt;…&gt;" name, or one with no default printer found, comes back unchanged.
        /// </summary>
        private static string GetRealPrinterName(string printerName) {
            string realPrinterName = printerName;
            try {
                if (string.IsNullOrEmpty(printerName)) {
                    return realPrinterName;
                }

                if (!printerName.StartsWith("<", StringComparison.Ordinal)) {
                    return realPrinterName;
                }

                PrinterSettings printerSettings    = new PrinterSettings();
                string          currentPrinterName = printerSettings.PrinterName;
                // The loop visits every installed printer; if more than one printer matched, the
                // last match would win.
                foreach (string installedPrinter in PrinterSettings.InstalledPrinters) {
                    printerSettings.PrinterName = installedPrinter;
                    // Equals here is ordinal and case-sensitive, so a placeholder that differs
                    // only in case is not resolved.
                    if (printerName.Equals("<Standarddrucker>") && printerSettings.IsDefaultPrinter) {
                        realPrinterName = printerSettings.PrinterName;
                    }
                }

                printerSettings.PrinterName = currentPrinterName;
            }
            catch {
                // ignore
            }

            return realPrinterName;
        }

        /// <summary>
        /// Selects the first item whose Key equals value exactly. Otherwise it selects one where
        /// both item and value contain the PDF or mail marker, ignoring case. A null value throws
        /// inside the loop and is swallowed, so the selection stays as it was.
        /// </summary>
        private static void SetPrinterValue(ComboBox cbo, string value) {
            try {
                if (cbo == null) {
                    return;
                }

                // An empty box returns at once, so a value restored before the box has any items
                // is not applied.
                if (cbo.Items.Count == 0) {
                    return;
                }

                // Each item is checked for an exact Key match and then for a marker match before
                // the loop moves on. An earlier item that matches only by marker therefore wins
                // over a later exact match.
                foreach (var item in cbo.Items) {
                    if (item is KeyValuePairString kvp) {
                        if (kvp.Key == value) {
                            cbo.SelectedItem = kvp;
                            return;
                        }
                        // Because && binds tighter than ||, this is two pairs. The PDF marker is
                        // looked for in the item's Key and the mail marker in its Value, each
                        // together with the saved value. A saved value that merely contains a
                        // marker thus selects the first item carrying the same marker.
                        if (kvp.Key.ToUpper(CultureInfo.InvariantCulture).Contains("PDF-XChange".ToUpper(CultureInfo.InvariantCulture)) &&
                            value.ToUpper(CultureInfo.InvariantCulture).Contains("PDF-XChange".ToUpper(CultureInfo.InvariantCulture)) ||
                            kvp.Value.ToUpper(CultureInfo.InvariantCulture).Contains("<Sage 100 E-Mail>".ToUpper(CultureInfo.InvariantCulture)) &&
                            value.ToUpper(CultureInfo.InvariantCulture).Contains("<Sage 100 E-Mail>".ToUpper(CultureInfo.InvariantCulture))) {
                            cbo.SelectedItem = kvp;
                            return;
                        }
                    }
                }
            }
            catch {
                // ignore
            }
        }

        /// <summary>
        /// A numeric value is matched against the tray Key (RawKind as text), and anything else
        /// against the displayed tray name. For example "261" selects the tray with RawKind 261,
        /// while "Fach 2" matches by name. An unmatched value leaves the current selection.
        /// </summary>
        private static void SetPaperBinValue(ComboBox cbo, string value) {
            try {
                if (cbo == null) {
                    return;
                }

                if (cbo.Items.Count == 0) {
                    return;
                }

                // Schacht-Name oder -Index
                if (int.TryParse(value, out int paperBinIndex)) {
                    foreach (var item in cbo.Items) {
                        if (item is KeyValuePairString kvp) {
                            // Round-tripping through int normalizes the text, so "007" still
                            // matches the Key "7".
                            if (kvp.Key == paperBinIndex.ToString(CultureInfo.InvariantCulture)) {
                                cbo.SelectedItem = kvp;
                                return;
                            }
                        }
                    }
                } else {
                    // A null value skips the numeric branch and can only match an item whose Value
                    // is null.
                    foreach (var item in cbo.Items) {
                        if (!(item is KeyValuePairString kvp)) {
                            continue;
                        }
                        
                        if (kvp.Value != value) {
                            continue;
                        }
                        
                        cbo.SelectedItem = kvp;
                        return;
                    }
                }
            }
            catch {
                // ignore
            }
        }

        /// <summary>
        /// Never returns null: a null control, a missing selection and any exception all give an
        /// empty string.
        /// </summary>
        private static string GetCboValue(ListControl cbo) {
            try {
                if (cbo == null) {
                    return string.Empty;
                }

                return cbo.SelectedValue?.ToString() ?? string.Empty;
            }
            catch {
                return string.Empty;
            }
        }

        /// <summary>
        /// All values are stored as strings before printing, and copies are stored as the raw box
        /// text. The form closes even when printing throws, and in that case DialogResult is not
        /// set to OK.
        /// </summary>
        private void BtnPrintClick(object sender, EventArgs e) {
            // All seven parameters are written before InitPrinting and PrintReport run, so if
            // either of those throws, the new values stay on the view model.
            try {
                _vm.SetParameterValue("$StandardPrinter", GetCboValue(CboPrinter1));
                _vm.SetParameterValue("$PaperBin1",       GetCboValue(CboPaperBin1));
                _vm.SetParameterValue("$PaperBin2Printer",GetCboValue(CboPrinter2));
                _vm.SetParameterValue("$PaperBin2",GetCboValue(CboPaperBin2));
                _vm.SetParameterValue("$PaperBin3Printer",GetCboValue(CboPrinter3));
                _vm.SetParameterValue("$PaperBin3",GetCboValue(CboPaperBin3));
                // The copies text is stored as typed. It has been normalized only if
                // NumCopiesLeave ran, which requires focus to have left the box first.
                _vm.SetParameterValue("$Copies",           NumCopies.Text.ToString(CultureInfo.InvariantCulture));
                _vm.InitPrinting();
                _vm.PrintReport();
                // Reached only when PrintReport returns without throwing.
                DialogResult = DialogResult.OK;

            }
            catch {
                // ignore
            }

            Close();
        }

        private void BtnCancelClick(object sender, EventArgs e) {
            // Escape also lands here, because the form's CancelButton is BtnCancel.
            DialogResult = DialogResult.Cancel;
            Close();
        }

        /// <summary>
        /// Shared by all three printer boxes. A printer change resets that row's tray box to its
        /// first entry and refills it from the new printer's trays. Printer 1 cascades into row 2,
        /// and printer 2 into row 3. Because the constructor subscribes before the data sources and
        /// saved parameters are applied, this handler also runs during setup and can overwrite
        /// trays chosen earlier there.
        /// </summary>
        private void SelectedPrinterChanged(object sender, EventArgs e) {
            try {
                if (!(sender is ComboBox cbo)) {
                    return;
                }

                // A null selection comes from the mail or PDF branch below clearing rows 2 and 3.
                // Returning here stops those clears from cascading further or refilling trays.
                if (cbo.SelectedItem == null) {
                    return;
                }


                ComboBox cboPaperBin = null;
                string   printerName = null;
                if (cbo == CboPrinter1) {
                    cboPaperBin = CboPaperBin1;
                    if (cboPaperBin.Items.Count > 0) {
                        // The tray box is reset here but refilled only at the end of the handler.
                        // The tray copied into row 2 below is therefore the first entry of the old
                        // list, which is the default entry with Key "0" whenever that list came
                        // from GetPaperSources.
                        cboPaperBin.SelectedIndex = 0;
                    }
                    printerName = ((KeyValuePairString)CboPrinter1.SelectedItem).Key;

                    string printerValue = ((KeyValuePairString)CboPrinter1.SelectedItem).Value;
                    // The mail and PDF entries are matched by substring on different fields: the
                    // mail entry on its display Value, the PDF entry on its Key. That mirrors the
                    // matching rules in SetPrinterValue.
                    var isMail =  printerValue.Contains("<Sage 100 E-Mail>") || printerName.Contains("PDF-XChange");
                    // Enabled is recomputed on every change of printer 1, so picking a normal
                    // printer again re-enables the rows that mail or PDF output disabled.
                    CboPaperBin1.Enabled =   !isMail;
                    CboPrinter2.Enabled = !isMail;
                    CboPaperBin2.Enabled = !isMail;
                    CboPrinter3.Enabled = !isMail;
                    CboPaperBin3.Enabled = !isMail;


                    NumCopies.Enabled = !isMail;

                    // For mail or PDF output the other rows are cleared and copies are forced to
                    // 1. BtnPrintClick then stores empty strings for the cleared boxes, because
                    // GetCboValue maps a null SelectedValue to empty.
                    if (isMail) {
                        if (CboPaperBin1.Items.Count > 0) {
                            CboPaperBin1.SelectedValue = "";

                        }
                        else {
                            CboPaperBin1.SelectedItem = null;

                        }
                        CboPrinter2.SelectedItem = null;
                        CboPaperBin2.SelectedItem = null;
                        CboPrinter3.SelectedItem = null;
                        CboPaperBin3.SelectedItem = null;
                        NumCopies.Text = 1.ToString(CultureInfo.InvariantCulture);
                    }
                    else {
                        // Standarddrucker ist gewählt, dann Folgeschacht ebenfalls
                        CboPrinter2.SelectedValue = CboPrinter1.SelectedValue;
                        // ReSharper disable once PossibleNullReferenceException
                        CboPaperBin2.SelectedValue = CboPaperBin1.SelectedValue;
                    }
                }

                // The type test skips this branch when the box holds no KeyValuePairString item;
                // cbo can match at most one of the three branches.
                if ((cbo == CboPrinter2) && (CboPrinter2.SelectedItem is KeyValuePairString)) {
                    cboPaperBin = CboPaperBin2;
                    if (cboPaperBin.Items.Count > 0) {
                        cboPaperBin.SelectedIndex = 0;
                    }
                    printerName = ((KeyValuePairString)CboPrinter2.SelectedItem).Key;
                    // Copies the following-pages printer to the last-page row. This nested event
                    // refills CboPaperBin3 before the tray value is copied.
                    CboPrinter3.SelectedValue  = CboPrinter2.SelectedValue;
                    // As in row 1, CboPaperBin2 was just reset to its first entry. Row 3 therefore
                    // receives that entry's Key, normally the default "0", and not the tray row 2
                    // shows after its refill.
                    CboPaperBin3.SelectedValue = CboPaperBin2.SelectedValue;
                }

                if ((cbo == CboPrinter3) && (CboPrinter3.SelectedItem is KeyValuePairString)) {
                    cboPaperBin = CboPaperBin3;
                    if (cboPaperBin.Items.Count > 0) {
                        cboPaperBin.SelectedIndex = 0;
                    }
                    printerName = ((KeyValuePairString)CboPrinter3.SelectedItem).Key;
                }


                // An empty Key leaves the tray box on its old list, reset to its first entry.
                if ((cboPaperBin == null) || string.IsNullOrEmpty(printerName)) {
                    return;
                }

                // The refill runs last, after any cascade into lower rows, and SetDataSource then
                // selects the default entry of the new list.
                IList<KeyValuePairString> paperSources = GetPaperSources(printerName);
                SetDataSource(cboPaperBin, paperSources);
            }
            catch {
                // ignore
            }
        }

        /// <summary>
        /// Detaches the cascade handler so that the selection changes which happen while the form
        /// closes and releases its bindings do not refill trays or copy values.
        /// </summary>
        private void PrintWithSettingsFormFormClosing(object sender, FormClosingEventArgs e) {

            CboPrinter1.SelectedValueChanged -= SelectedPrinterChanged;
            CboPrinter2.SelectedValueChanged -= SelectedPrinterChanged;
            CboPrinter3.SelectedValueChanged -= SelectedPrinterChanged;

        }

        /// <summary>
        /// Only digits and control keys such as Backspace get through. Pasted text is not filtered
        /// here, which is why NumCopiesLeave reparses the text.
        /// </summary>
        private void NumCopiesKeyPress(object sender, KeyPressEventArgs e) {
            if (!char.IsDigit(e.KeyChar) && !char.IsControl(e.KeyChar)) {
                e.Handled = true;
            }
        }

        /// <summary>
        /// Non-numeric or out-of-range text becomes 1. A parsed value is written back in invariant
        /// form, so "0" stays 0 and is not raised.
        /// </summary>
        private void NumCopiesLeave(object sender, EventArgs e) {
            try {
                if (!int.TryParse(NumCopies.Text, out int copies)) {
                    copies = 1;
                }

                // Integer parsing accepts surrounding spaces and a sign, so pasted " 3 " becomes
                // "3" and "-2" stays -2.
                NumCopies.Text = copies.ToString(CultureInfo.InvariantCulture);
            }
            catch {
                // ignore
            }
        }

        protected override void Dispose(bool disposing) {
            // Child controls are disposed by base.Dispose through the Controls collection; only
            // the components container is handled here.
            if (disposing && (components != null)) {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// The positions, captions and 275-pixel size set here are only starting values.
        /// InitControls, which the constructor calls afterwards, moves the rows, replaces the
        /// captions with localized text and pins the height to 215 or 295.
        /// </summary>
        private void InitializeComponent() {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(PrintWithSettingsForm));
            btnPrint = new Button();
            BtnCancel = new Button();
            LblPrinter1 = new Label();
            LbLPaperBin1 = new Label();
            LblPrinter2 = new Label();
            LblPaperBin2 = new Label();
            LblPrinter3 = new Label();
            LblPaperBin3 = new Label();
            LblCpoies = new Label();
            CboPrinter1 = new ComboBox();
            CboPaperBin1 = new ComboBox();
            CboPrinter2 = new ComboBox();
            CboPaperBin2 = new ComboBox();
            CboPrinter3 = new ComboBox();
            CboPaperBin3 = new ComboBox();
            NumCopies = new TextBox();
            PnlPrinter1 = new Panel();
            PnlPaperBin1 = new Panel();
            PnlPrinter2 = new Panel();
            PnlPaperBin2 = new Panel();
            PnlPrinter3 = new Panel();
            PnlPaperBin3 = new Panel();
            PnlCopies = new Panel();
            PnlPrinter1.SuspendLayout();
            PnlPaperBin1.SuspendLayout();
            PnlPrinter2.SuspendLayout();
            PnlPaperBin2.SuspendLayout();
            PnlPrinter3.SuspendLayout();
            PnlPaperBin3.SuspendLayout();
            PnlCopies.SuspendLayout();
            SuspendLayout();
            // 
            // btnPrint
            // 
            btnPrint.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            btnPrint.FlatAppearance.BorderColor = Color.Black;
            btnPrint.FlatAppearance.MouseDownBackColor = Color.Silver;
            btnPrint.FlatAppearance.MouseOverBackColor = Color.FromArgb(224, 224, 224);
            btnPrint.FlatStyle = FlatStyle.Flat;
            btnPrint.Location = new Point(518, 236);
            btnPrint.Name = "btnPrint";
            btnPrint.Size = new Size(120, 27);
            btnPrint.TabIndex = 16;
            btnPrint.Text = "Drucken";
            btnPrint.UseVisualStyleBackColor = true;
            btnPrint.Click += BtnPrintClick;
            // 
            // BtnCancel
            // 
            BtnCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            BtnCancel.DialogResult = DialogResult.Cancel;
            BtnCancel.FlatAppearance.BorderColor = Color.Black;
            BtnCancel.FlatAppearance.MouseDownBackColor = Color.Silver;
            BtnCancel.FlatAppearance.MouseOverBackColor = Color.FromArgb(224, 224, 224);
            BtnCancel.FlatStyle = FlatStyle.Flat;
            BtnCancel.Location = new Point(392, 236);
            BtnCancel.Name = "BtnCancel";
            BtnCancel.Size = new Size(120, 27);
            BtnCancel.TabIndex = 15;
            BtnCancel.Text = "Abbrechen";
            BtnCancel.UseVisualStyleBackColor = true;
            BtnCancel.Click += BtnCancelClick;
            // 
            // LblPrinter1
            // 
            LblPrinter1.AutoSize = true;
            LblPrinter1.Location = new Point(9, 39);
            LblPrinter1.Margin = new Padding(0);
            LblPrinter1.Name = "LblPrinter1";
            LblPrinter1.Padding = new Padding(4);
            LblPrinter1.Size = new Size(59, 21);
            LblPrinter1.TabIndex = 21;
            LblPrinter1.Text = "Drucker1";
            // 
            // LbLPaperBin1
            // 
            LbLPaperBin1.AutoSize = true;
            LbLPaperBin1.Location = new Point(9, 65);
            LbLPaperBin1.Margin = new Padding(0);
            LbLPaperBin1.Name = "LbLPaperBin1";
            LbLPaperBin1.Padding = new Padding(4);
            LbLPaperBin1.Size = new Size(61, 21);
            LbLPaperBin1.TabIndex = 22;
            LbLPaperBin1.Text = "Schacht1";
            // 
            // LblPrinter2
            // 
            LblPrinter2.AutoSize = true;
            LblPrinter2.Location = new Point(9, 90);
            LblPrinter2.Margin = new Padding(0);
            LblPrinter2.Name = "LblPrinter2";
            LblPrinter2.Padding = new Padding(4);
            LblPrinter2.Size = new Size(59, 21);
            LblPrinter2.TabIndex = 23;
            LblPrinter2.Text = "Drucker2";
            // 
            // LblPaperBin2
            // 
            LblPaperBin2.AutoSize = true;
            LblPaperBin2.Location = new Point(9, 115);
            LblPaperBin2.Margin = new Padding(0);
            LblPaperBin2.Name = "LblPaperBin2";
            LblPaperBin2.Padding = new Padding(4);
            LblPaperBin2.Size = new Size(61, 21);
            LblPaperBin2.TabIndex = 24;
            LblPaperBin2.Text = "Schacht2";
            // 
            // LblPrinter3
            // 
            LblPrinter3.AutoSize = true;
            LblPrinter3.Location = new Point(9, 140);
            LblPrinter3.Margin = new Padding(0);
            LblPrinter3.Name = "LblPrinter3";
            LblPrinter3.Padding = new Padding(4);
            LblPrinter3.Size = new Size(59, 21);
            LblPrinter3.TabIndex = 25;
            LblPrinter3.Text = "Drucker3";
            // 
            // LblPaperBin3
            // 
            LblPaperBin3.AutoSize = true;
            LblPaperBin3.Location = new Point(9, 165);
            LblPaperBin3.Margin = new Padding(0);
            LblPaperBin3.Name = "LblPaperBin3";
            LblPaperBin3.Padding = new Padding(4);
            LblPaperBin3.Size = new Size(61, 21);
            LblPaperBin3.TabIndex = 26;
            LblPaperBin3.Text = "Schacht3";
            // 
            // LblCpoies
            // 
            LblCpoies.AutoSize = true;
            LblCpoies.Location = new Point(9, 190);
            LblCpoies.Margin = new Padding(0);
            LblCpoies.Name = "LblCpoies";
            LblCpoies.Padding = new Padding(4);
            LblCpoies.Size = new Size(83, 21);
            LblCpoies.TabIndex = 27;
            LblCpoies.Text = "Anzahl Kopien";
            // 
            // CboPrinter1
            // 
            CboPrinter1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            CboPrinter1.BackColor = Color.White;
            CboPrinter1.DropDownStyle = ComboBoxStyle.DropDownList;
            CboPrinter1.FlatStyle = FlatStyle.Flat;
            CboPrinter1.FormattingEnabled = true;
            CboPrinter1.Location = new Point(0, 0);
            CboPrinter1.Margin = new Padding(0);
            CboPrinter1.Name = "CboPrinter1";
            CboPrinter1.Size = new Size(496, 21);
            CboPrinter1.TabIndex = 2;
            // 
            // CboPaperBin1
            // 
            CboPaperBin1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            CboPaperBin1.BackColor = Color.White;
            CboPaperBin1.DropDownStyle = ComboBoxStyle.DropDownList;
            CboPaperBin1.FlatStyle = FlatStyle.Flat;
            CboPaperBin1.FormattingEnabled = true;
            CboPaperBin1.Location = new Point(0, 0);
            CboPaperBin1.Margin = new Padding(0);
            CboPaperBin1.Name = "CboPaperBin1";
            CboPaperBin1.Size = new Size(496, 21);
            CboPaperBin1.TabIndex = 4;
            // 
            // CboPrinter2
            // 
            CboPrinter2.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            CboPrinter2.BackColor = Color.White;
            CboPrinter2.DropDownStyle = ComboBoxStyle.DropDownList;
            CboPrinter2.FlatStyle = FlatStyle.Flat;
            CboPrinter2.FormattingEnabled = true;
            CboPrinter2.Location = new Point(0, 0);
            CboPrinter2.Margin = new Padding(0);
            CboPrinter2.Name = "CboPrinter2";
            CboPrinter2.Size = new Size(496, 21);
            CboPrinter2.TabIndex = 6;
            // 
            // CboPaperBin2
            // 
            CboPaperBin2.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            CboPaperBin2.BackColor = Color.White;
            CboPaperBin2.DropDownStyle = ComboBoxStyle.DropDownList;
            CboPaperBin2.FlatStyle = FlatStyle.Flat;
            CboPaperBin2.FormattingEnabled = true;
            CboPaperBin2.Location = new Point(0, 0);
            CboPaperBin2.Margin = new Padding(0);
            CboPaperBin2.Name = "CboPaperBin2";
            CboPaperBin2.Size = new Size(496, 21);
            CboPaperBin2.TabIndex = 8;
            // 
            // CboPrinter3
            // 
            CboPrinter3.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            CboPrinter3.BackColor = Color.White;
            CboPrinter3.DropDownStyle = ComboBoxStyle.DropDownList;
            CboPrinter3.FlatStyle = FlatStyle.Flat;
            CboPrinter3.FormattingEnabled = true;
            CboPrinter3.Location = new Point(0, 0);
            CboPrinter3.Margin = new Padding(0);
            CboPrinter3.Name = "CboPrinter3";
            CboPrinter3.Size = new Size(496, 21);
            CboPrinter3.TabIndex = 10;
            // 
            // CboPaperBin3
            // 
            CboPaperBin3.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            CboPaperBin3.BackColor = Color.White;
            CboPaperBin3.DropDownStyle = ComboBoxStyle.DropDownList;
            CboPaperBin3.FlatStyle = FlatStyle.Flat;
            CboPaperBin3.FormattingEnabled = true;
            CboPaperBin3.Location = new Point(0, 0);
            CboPaperBin3.Margin = new Padding(0);
            CboPaperBin3.Name = "CboPaperBin3";
            CboPaperBin3.Size = new Size(496, 21);
            CboPaperBin3.TabIndex = 12;
            // 
            // NumCopies
            // 
            NumCopies.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            NumCopies.BorderStyle = BorderStyle.None;
            NumCopies.Location = new Point(1, 3);
            NumCopies.Name = "NumCopies";
            NumCopies.Size = new Size(492, 13);
            NumCopies.TabIndex = 14;
            NumCopies.KeyPress += NumCopiesKeyPress;
            NumCopies.Leave += NumCopiesLeave;
            // 
            // PnlPrinter1
            // 
            PnlPrinter1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlPrinter1.BorderStyle = BorderStyle.FixedSingle;
            PnlPrinter1.Controls.Add(CboPrinter1);
            PnlPrinter1.Location = new Point(140, 39);
            PnlPrinter1.Name = "PnlPrinter1";
            PnlPrinter1.Size = new Size(497, 23);
            PnlPrinter1.TabIndex = 1;
            // 
            // PnlPaperBin1
            // 
            PnlPaperBin1.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlPaperBin1.BorderStyle = BorderStyle.FixedSingle;
            PnlPaperBin1.Controls.Add(CboPaperBin1);
            PnlPaperBin1.Location = new Point(140, 65);
            PnlPaperBin1.Name = "PnlPaperBin1";
            PnlPaperBin1.Size = new Size(497, 23);
            PnlPaperBin1.TabIndex = 3;
            // 
            // PnlPrinter2
            // 
            PnlPrinter2.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlPrinter2.BorderStyle = BorderStyle.FixedSingle;
            PnlPrinter2.Controls.Add(CboPrinter2);
            PnlPrinter2.Location = new Point(140, 90);
            PnlPrinter2.Name = "PnlPrinter2";
            PnlPrinter2.Size = new Size(497, 23);
            PnlPrinter2.TabIndex = 5;
            // 
            // PnlPaperBin2
            // 
            PnlPaperBin2.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlPaperBin2.BorderStyle = BorderStyle.FixedSingle;
            PnlPaperBin2.Controls.Add(CboPaperBin2);
            PnlPaperBin2.Location = new Point(140, 115);
            PnlPaperBin2.Name = "PnlPaperBin2";
            PnlPaperBin2.Size = new Size(497, 23);
            PnlPaperBin2.TabIndex = 7;
            // 
            // PnlPrinter3
            // 
            PnlPrinter3.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlPrinter3.BorderStyle = BorderStyle.FixedSingle;
            PnlPrinter3.Controls.Add(CboPrinter3);
            PnlPrinter3.Location = new Point(140, 140);
            PnlPrinter3.Name = "PnlPrinter3";
            PnlPrinter3.Size = new Size(497, 23);
            PnlPrinter3.TabIndex = 9;
            // 
            // PnlPaperBin3
            // 
            PnlPaperBin3.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlPaperBin3.BorderStyle = BorderStyle.FixedSingle;
            PnlPaperBin3.Controls.Add(CboPaperBin3);
            PnlPaperBin3.Location = new Point(140, 165);
            PnlPaperBin3.Name = "PnlPaperBin3";
            PnlPaperBin3.Size = new Size(497, 23);
            PnlPaperBin3.TabIndex = 11;
            // 
            // PnlCopies
            // 
            PnlCopies.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            PnlCopies.BorderStyle = BorderStyle.FixedSingle;
            PnlCopies.Controls.Add(NumCopies);
            PnlCopies.Location = new Point(140, 190);
            PnlCopies.Name = "PnlCopies";
            PnlCopies.Size = new Size(497, 21);
            PnlCopies.TabIndex = 13;
            // 
            // PrintWithSettingsForm
            // 
            AcceptButton = btnPrint;
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = Color.White;
            CancelButton = BtnCancel;
            ClientSize = new Size(650, 275);
            ControlBox = true;
            Controls.Add(PnlCopies);
            Controls.Add(PnlPaperBin3);
            Controls.Add(PnlPrinter3);
            Controls.Add(PnlPaperBin2);
            Controls.Add(PnlPrinter2);
            Controls.Add(PnlPaperBin1);
            Controls.Add(PnlPrinter1);
            Controls.Add(LblPrinter1);
            Controls.Add(LbLPaperBin1);
            Controls.Add(LblPrinter2);
            Controls.Add(LblPaperBin2);
            Controls.Add(LblPrinter3);
            Controls.Add(LblPaperBin3);
            Controls.Add(LblCpoies);
            Controls.Add(BtnCancel);
            Controls.Add(btnPrint);
            Margin = new Padding(4);
            MaximumSize = new Size(750, 275);
            MinimumSize = new Size(650, 275);
            Name = "PrintWithSettingsForm";
            StartPosition = FormStartPosition.CenterParent;
            Text = "Drucken mit Druckerauswahl";
            FormClosing += PrintWithSettingsFormFormClosing;
            Controls.SetChildIndex(btnPrint, 0);
            Controls.SetChildIndex(BtnCancel, 0);
            Controls.SetChildIndex(LblCpoies, 0);
            Controls.SetChildIndex(LblPaperBin3, 0);
            Controls.SetChildIndex(LblPrinter3, 0);
            Controls.SetChildIndex(LblPaperBin2, 0);
            Controls.SetChildIndex(LblPrinter2, 0);
            Controls.SetChildIndex(LbLPaperBin1, 0);
            Controls.SetChildIndex(LblPrinter1, 0);
            Controls.SetChildIndex(PnlPrinter1, 0);
            Controls.SetChildIndex(PnlPaperBin1, 0);
            Controls.SetChildIndex(PnlPrinter2, 0);
            Controls.SetChildIndex(PnlPaperBin2, 0);
            Controls.SetChildIndex(PbReportViewer, 0);
            Controls.SetChildIndex(PnlPrinter3, 0);
            Controls.SetChildIndex(PnlPaperBin3, 0);
            Controls.SetChildIndex(PnlCopies, 0);
            PnlPrinter1.ResumeLayout(false);
            PnlPaperBin1.ResumeLayout(false);
            PnlPrinter2.ResumeLayout(false);
            PnlPaperBin2.ResumeLayout(false);
            PnlPrinter3.ResumeLayout(false);
            PnlPaperBin3.ResumeLayout(false);
            PnlCopies.ResumeLayout(false);
            PnlCopies.PerformLayout();
            ResumeLayout(false);
            PerformLayout();
        }

        /// <summary>
        /// Source and target of every saved value: the constructor reads the parameters from it,
        /// and BtnPrintClick writes them back before printing.
        /// </summary>
        private readonly ReportViewerViewModel _vm;
        private IContainer components;
        private Button btnPrint;
        private Button BtnCancel;
        private Label LblPrinter1;
        private Label LbLPaperBin1;
        private Label LblPrinter2;
        private Label LblPaperBin2;
        private Label LblPrinter3;
        private Label LblPaperBin3;
        private Label LblCpoies;
        /// <summary>
        /// Printer boxes hold KeyValuePairString items whose Key is the printer name passed to
        /// GetPaperSources. Tray boxes hold items whose Key is a RawKind as text, or "0" for the
        /// default tray.
        /// </summary>
        private ComboBox CboPrinter1;
        private ComboBox CboPaperBin1;
        private ComboBox CboPrinter2;
        private ComboBox CboPaperBin2;
        private ComboBox CboPrinter3;
        private ComboBox CboPaperBin3;
        /// <summary>
        /// A plain TextBox rather than a numeric control, so NumCopiesKeyPress and NumCopiesLeave
        /// do the input checking.
        /// </summary>
        private TextBox NumCopies;
        /// <summary>
        /// Each panel draws a single-line border around one box placed at its origin; InitControls
        /// moves the panels, not the boxes inside them.
        /// </summary>
        private Panel PnlPrinter1;
        private Panel PnlPaperBin1;
        private Panel PnlPrinter2;
        private Panel PnlPaperBin2;
        private Panel PnlPrinter3;
        private Panel PnlPaperBin3;
        private Panel PnlCopies;
    }
}

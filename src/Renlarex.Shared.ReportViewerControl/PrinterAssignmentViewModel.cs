/*
 * GetView builds a dialog with one row per entry of Rows, a printer combo box and a tray text box,
 * preset from the report's parameters. Closing it with OK passes the selections, in row order, to
 * Save, which writes them to the parameters named in the same Rows entry. Row order therefore ties
 * the controls to the parameter names, and GetPrinters offers the e-mail printer only in the first
 * row.
 */
namespace Renlarex.Shared.ReportViewerControl
{
    using System.Collections.Generic;
    using System.Drawing;
    using System.Linq;
    using System.Windows.Forms;
    using Renlarex.Shared.RealTimeData.Common;

    /// <summary>
    /// Assigns printers and trays to the report: first page ($StandardPrinter, $PaperBin1),
    /// following pages ($PaperBin2Printer, $PaperBin2) and last page ($PaperBin3Printer,
    /// $PaperBin3), kept in the report's parameters. Unlike <see cref="PrintWithSettingsForm"/> it
    /// does not print; the caller runs the report again with the new parameters.
    /// </summary>
    public class PrinterAssignmentViewModel
    {
        /// <summary>
        /// Each row holds printer caption key, printer parameter name, tray caption key and tray
        /// parameter name; GetView and Save read indexes 0 to 3.
        /// </summary>
        private static readonly string[][] Rows =
        {
            new[] { "Caption_PrinterFirstPage", "$StandardPrinter", "Caption_TrayFirstPage", "$PaperBin1" },
            new[] { "Caption_PrinterFollowingPages", "$PaperBin2Printer", "Caption_TrayFollowingPages", "$PaperBin2" },
            new[] { "Caption_PrinterLastPage", "$PaperBin3Printer", "Caption_TrayLastPage", "$PaperBin3" }
        };

        public PrinterAssignmentViewModel(ReportViewerViewModel viewModel)
        {
            ViewModel = viewModel;
        }

        public ReportViewerViewModel ViewModel { get; private set; }

        /// <summary>The printers a row offers; only the first page may go to the e-mail printer.</summary>
        public IEnumerable<KeyValuePairString> GetPrinters(bool firstPage)
        {
            // Following and last page never offer the e-mail printer; the first page offers it
            // unless DoNotAllowEMail is set.
            return Constants.GetPrinters(firstPage && !ViewModel.DoNotAllowEMail);
        }

        /// <summary>Keeps the chosen printer and tray of each row in the report's parameters.</summary>
        public void Save(IList<string> printers, IList<string> trays)
        {
            // Both lists need at least Rows.Length entries in Rows order, or indexing throws.
            for (var i = 0; i < Rows.Length; i++)
            {
                ViewModel.SetParameterValue(Rows[i][1], printers[i]);
                ViewModel.SetParameterValue(Rows[i][3], trays[i]);
            }
        }

        public Form GetView()
        {
            // With three rows the client area is 460 wide and 40 + 3 * 60 + 40 = 260 high.
            var form = new Form
            {
                Text = ReportingLocalizationManager.Get("Caption_PrinterAssignment"),
                FormBorderStyle = FormBorderStyle.FixedDialog,
                StartPosition = FormStartPosition.CenterParent,
                MinimizeBox = false,
                MaximizeBox = false,
                ClientSize = new Size(460, 40 + Rows.Length * 60 + 40)
            };
            var printerBoxes = new List<ComboBox>();
            var trayBoxes = new List<TextBox>();
            for (var i = 0; i < Rows.Length; i++)
            {
                // Rows start at 12, 72 and 132 pixels; the tray label and box sit 30 and 27 pixels
                // lower in the row.
                var top = 12 + i * 60;
                form.Controls.Add(new Label { Text = ReportingLocalizationManager.Get(Rows[i][0]), Location = new Point(12, top + 3), AutoSize = true });
                var printers = GetPrinters(i == 0).ToList();
                var printer = new ComboBox { DropDownStyle = ComboBoxStyle.DropDownList, Location = new Point(200, top), Width = 245, DisplayMember = "Value", ValueMember = "Key", DataSource = printers };
                form.Controls.Add(printer);
                var current = ViewModel.GetParameterValue(Rows[i][1]);
                // current and printer are declared inside the loop, so each Load handler selects
                // its own row's stored printer; null keeps the default selection.
                form.Load += (s, e) => { if (current != null) printer.SelectedValue = current; };
                printerBoxes.Add(printer);
                form.Controls.Add(new Label { Text = ReportingLocalizationManager.Get(Rows[i][2]), Location = new Point(12, top + 30), AutoSize = true });
                var tray = new TextBox { Location = new Point(200, top + 27), Width = 245, Text = ViewModel.GetParameterValue(Rows[i][3]) ?? string.Empty };
                form.Controls.Add(tray);
                trayBoxes.Add(tray);
            }
            // Buttons sit 35 pixels above the bottom edge, at 225 with three rows.
            var ok = new Button { Text = ReportingLocalizationManager.Get("Caption_OK"), DialogResult = DialogResult.OK, Location = new Point(284, form.ClientSize.Height - 35) };
            var cancel = new Button { Text = ReportingLocalizationManager.Get("Caption_Cancel"), DialogResult = DialogResult.Cancel, Location = new Point(370, form.ClientSize.Height - 35) };
            form.Controls.Add(ok);
            form.Controls.Add(cancel);
            form.AcceptButton = ok;
            form.CancelButton = cancel;
            // Save runs only on OK; Cancel or the close box leaves the parameters as they were,
            // and a combo without a string value saves null.
            form.FormClosed += (s, e) =>
            {
                if (form.DialogResult == DialogResult.OK)
                    Save(printerBoxes.Select(p => p.SelectedValue as string).ToList(), trayBoxes.Select(t => t.Text).ToList());
            };
            return form;
        }
    }
}

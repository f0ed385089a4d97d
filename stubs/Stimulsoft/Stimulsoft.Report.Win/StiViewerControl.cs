// Stand-in for Stimulsoft.Report.Win (Windows Forms report viewer of Stimulsoft Reports): a
// control with the viewer's tool bar (its print and save buttons named tbPrint and tbSave), the
// report and the Show* switches. It renders nothing.
using System;
using System.Windows.Forms;
using Stimulsoft.Controls.Win.DotNetBar;

namespace Stimulsoft.Report.Viewer
{
    public class StiViewerControl : UserControl
    {
        public StiViewerControl()
        {
            ToolBar = new Bar();
            ToolBar.Items.Add(new ButtonItem("tbPrint", "Print"));
            ToolBar.Items.Add(new ButtonItem("tbSave", "Save"));
        }

        public Bar ToolBar { get; private set; }

        public StiReport Report { get; set; }

        public bool ShowCloseButton { get; set; }
        public bool ShowPageDelete { get; set; }
        public bool ShowPageDesign { get; set; }
        public bool ShowPageNew { get; set; }
        public bool ShowPageSize { get; set; }
        public bool ShowOpen { get; set; }
        public bool ShowPrint { get; set; }
        public bool ShowSave { get; set; }
        public bool ShowSaveDocumentFile { get; set; }
        public bool ShowSendEMail { get; set; }
        public bool ShowSendEMailDocumentFile { get; set; }
        public bool ShowZoom { get; set; }

        public event EventHandler ProcessExport;

        public event EventHandler ClickPrintButton;

        public void Localize()
        {
        }
    }
}

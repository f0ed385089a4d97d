// Stand-in for Stimulsoft.Report.Wpf (WPF report viewer of Stimulsoft Reports): a control with
// the viewer's tool bars, the report, the Show* switches, view modes and events. It renders
// nothing.
using System;
using System.Windows;
using System.Windows.Controls;

namespace Stimulsoft.Report.Viewer
{
    public class StiWpfViewerControl : Control
    {
        public StiWpfViewerControl()
        {
            MainToolBar = new ToolBar();
            PageControlToolBar = new ToolBar();
            ViewModeToolBar = new ToolBar();
            FindToolBar = new ToolBar();
            IsThumbnailsEnabled = true;
        }

        public StiReport Report { get; set; }

        public ToolBar MainToolBar { get; private set; }
        public ToolBar PageControlToolBar { get; private set; }
        public ToolBar ViewModeToolBar { get; private set; }
        public ToolBar FindToolBar { get; private set; }

        public bool ShowClose { get; set; }
        public bool ShowPageDelete { get; set; }
        public bool ShowPageDesign { get; set; }
        public bool ShowPageNew { get; set; }
        public bool ShowPageSize { get; set; }
        public bool ShowReportOpen { get; set; }
        public bool ShowReportPrint { get; set; }
        public bool ShowReportSave { get; set; }
        public bool ShowReportSaveDocument { get; set; }
        public bool ShowReportSendEMail { get; set; }
        public bool ShowReportSendEMailDocument { get; set; }
        public bool ShowToolFind { get; set; }

        public bool IsThumbnailsActivated { get; private set; }
        public bool IsThumbnailsEnabled { get; set; }

        public StiPageViewMode PageViewMode { get; private set; }

        public int CurrentPrintPage { get; set; }

        /// <summary>
        /// No code here raises these events, so handlers attached to them never run, unlike the
        /// Stimulsoft viewer, which raises them as the user acts.
        /// </summary>
        public event EventHandler ProcessExport;
        public event RoutedEventHandler ZoomChanged;
        public event RoutedEventHandler ReportPrint;
        public event RoutedEventHandler PageGoTo;

        /// <summary>
        /// These bodies are empty and change no state, apart from the view-mode and thumbnail
        /// methods, which only set a property; the Stimulsoft viewer acts on its display here.
        /// </summary>
        public void Localize() { }
        public void Refresh() { }
        public void ReplaceOldReport() { }
        public void ScrollToCurPage(bool animate) { }
        public void InvokeViewModeContinuous() { PageViewMode = StiPageViewMode.Continuous; }
        public void InvokeViewModeSinglePage() { PageViewMode = StiPageViewMode.SinglePage; }
        public void InvokeViewModeMultiplePages() { PageViewMode = StiPageViewMode.MultiplePages; }
        public void InvokeToolFindEnable() { }
        public void FocusFind() { }
        public void InvokeThumbnailsEnable() { IsThumbnailsActivated = true; }
        public void InvokeThumbnailsDisable() { IsThumbnailsActivated = false; }
        public void InvokeFullScreen() { }
    }
}

namespace Stimulsoft.Report.Wpf
{
    public static class StiWpfApplication
    {
        /// <summary>Processes the pending dispatcher work of the current thread.</summary>
        public static void DoEvents()
        {
            var frame = new System.Windows.Threading.DispatcherFrame();
            System.Windows.Threading.Dispatcher.CurrentDispatcher.BeginInvoke(System.Windows.Threading.DispatcherPriority.Background,
                new System.Windows.Threading.DispatcherOperationCallback(f => { ((System.Windows.Threading.DispatcherFrame)f).Continue = false; return null; }), frame);
            System.Windows.Threading.Dispatcher.PushFrame(frame);
        }
    }

    public class StiScrollViewer : System.Windows.Controls.ScrollViewer
    {
    }
}

namespace Stimulsoft.Report.Wpf
{
    /// <summary>A tool bar button with a drop-down part.</summary>
    public class DropDownButton : System.Windows.Controls.Button
    {
    }

    /// <summary>The arrow shown in a drop-down button's content.</summary>
    public class DropDownArrow : System.Windows.Controls.Control
    {
    }

    /// <summary>The zoom slider of the tool bar.</summary>
    public class RibbonSlider : System.Windows.Controls.Slider
    {
    }
}

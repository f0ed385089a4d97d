/*
 * Contract for a report viewer window that its host drives: it holds a Stimulsoft report and a
 * view model, toggles buttons, shows wait and error states, and sets the window's title, icon,
 * size, state and z-order.
 */
using System;
using System.Collections.Generic;
using Renlarex.Shared.RealTimeData.Common;


namespace Renlarex.Shared.ReportViewerControl
{
    public interface IReportViewerControl
    {
        string InfoText { get; set; }
        /// <summary>
        /// An int, matching the int windowHandle arguments of IReportEventService.
        /// </summary>
        int WindowHandle { get; }
        
        Stimulsoft.Report.StiReport Report { get; set; }
        
        ReportViewerViewModel ViewModel { get; set; }

        bool Visible { get; set; }

        void HideDesignerButton();
        void ShowDesignerButton();

        void EnablePrintAndSaveButtons(ReportingApplicationEnum reportingApplication);
        void DisablePrintAndSaveButtons();
        /// <summary>
        /// Applies the single enable flag to every button named in buttonList.
        /// </summary>
        void EnableDisableButtons(List<string> buttonList, bool enable);
        void SetTitle(string title);
        void SetIcon(string applicationId);

        void BeginWait();
        void EndWait();
        void ShowError(Exception ex);
        void Close();       // Closes the report viewer.
        void Dispose();

        void Minimize();
        void Maximize();
        void Restore();
        void Activate();
        /// <summary>
        /// Parameter order is top, left, height, width, not the usual x, y, width, height.
        /// </summary>
        void SetSize(int top, int left, int height, int width);
        void BringToFront();

        void AttachButtonDesignerEvent(EventHandler eventHandler);
    }
}

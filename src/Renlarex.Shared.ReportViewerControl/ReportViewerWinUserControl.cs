/*
 * Wraps a Stimulsoft viewer in a WinForms user control, adds its own toolbar items and a status
 * label, and hands the real work of printing, exporting, e-mailing and opening the designer to a
 * ReportViewerViewModel. The constructor sets global Stimulsoft options, builds the extra buttons
 * in a disabled state and shows a spinning wheel. MainStiViewerOnLoad then inserts those buttons
 * into the viewer toolbar, and the host later enables them with EnablePrintAndSaveButtons and
 * removes the wheel with EndWait or ShowError. Exports started from the viewer's own menu and from
 * the PDF button both pass through ExportReport, which works out a file filter and format from the
 * export service. Minimize and Maximize record the parent form's bounds in four fields so that
 * Restore can put the form back.
 */
namespace Renlarex.Shared.ReportViewerControl
{
  using System;
  using System.Collections.Generic;
  using System.ComponentModel;
  using System.Drawing;
  using System.IO;
  using System.Windows.Forms;

  using RealTimeData.Common;

  using Renlarex.Core.Logging;
  using Renlarex.OfficeLine.Shared;
  using Settings.OfficeLine;
  using Stimulsoft.Base;
  using Stimulsoft.Controls.Win.DotNetBar;
  using Stimulsoft.Report;
  using Stimulsoft.Report.Export;
  using Stimulsoft.Report.Viewer;

  using StiOptions = Stimulsoft.Report.StiOptions;
  using StiExportService = Stimulsoft.Report.Export.StiExportService;
    /// <inheritdoc cref="UserControl" />
    public class ReportViewerWinUserControl : UserControl, IReportViewerControl
    {
        /// <summary>
        /// Status label that MainStiViewerOnLoad appends to the viewer toolbar; InfoText reads and
        /// writes its text, and Dispose sets it to null.
        /// </summary>
        private LabelItem _lblStatus;
        private ButtonItem _btnDesigner;
        /// <summary>
        /// Holds the handler that AttachButtonDesignerEvent last added, so the next attach can
        /// remove it first and Dispose can detach it.
        /// </summary>
        private EventHandler _btnDesignerEventHandler;
        private readonly ButtonItem _btnPrintWithSettings;
        private ButtonItem _btnSendEmail;
        private ButtonItem _btnOpenPdf;
        private ButtonItem _btnOptions;
        private ReportViewerViewModel _viewModel;
        /// <summary>
        /// Wheel overlay that is non-null only between BeginWait and EndWait; InfoText also writes
        /// its caption while it exists.
        /// </summary>
        private SpinningWheel _ctlSpinningWheel;
        private readonly ReportingHelpProvider _hpHelpProvider;
        /// <summary>
        /// Parent-form bounds recorded by SaveSize and reapplied by Restore; all four stay zero
        /// until SaveSize first runs.
        /// </summary>
        private int _top;
        private int _left;
        private int _height;
        private int _width;
        private IContainer components;
        private StiViewerControl MainStiViewer;

        /// <summary>Initializes a new instance of the <see cref="ReportViewerWinUserControl" /> class.</summary>
        public ReportViewerWinUserControl()
        {
            // The help provider is created here, but it is only registered on MainStiViewer when
            // the view model raises OnInitialized.
            this._hpHelpProvider = new ReportingHelpProvider();
            // StiConfig.Reset and the StiOptions assignments below are static calls, so they apply
            // to every Stimulsoft viewer in the process and not only to this instance.
            StiConfig.Reset();
            ReportingLocalizationManager.Load();
            // Creates MainStiViewer, which must exist before the event subscriptions and toolbar
            // work below.
            this.InitializeComponent();
            StiOptions.Appearance.ShowFormsHelp = false;
            StiOptions.Windows.GlobalGuiStyle = StiGlobalGuiStyle.Office2016Colorful;
            StiOptions.Viewer.ShowSuperToolTip = false;
            // Engine exceptions and messages are hidden here; ShowError displays errors through
            // the custom provider registered a few lines below instead.
            StiOptions.Engine.HideExceptions = true;
            StiOptions.Engine.HideMessages = true;
            // CustomExceptionProvider is a static slot, so the provider from the most recently
            // constructed control is the one that ShowError reaches.
            ViewerExceptionProvider provider = new ViewerExceptionProvider(this);
            provider.OnError += ExceptionProviderOnError;
            StiExceptionProvider.CustomExceptionProvider = provider;
            // The Load handler adds the custom buttons to the toolbar, because the viewer's own
            // toolbar items are only configured at that point.
            this.MainStiViewer.Load += this.MainStiViewerOnLoad;
            this.MainStiViewer.ProcessExport += this.MainStiViewerOnProcessExport;
            this.MainStiViewer.ClickPrintButton += this.MainStiWpfViewerReportPrint;
            this._lblStatus = new LabelItem
            {
                Font = new Font("Segoe UI", 9.75F, FontStyle.Regular, GraphicsUnit.Point, ((byte)0)),
                ForeColor = System.Drawing.Color.FromArgb(200, 43, 86, 154),
                Text = ReportingLocalizationManager.Get("Msg_LoadingReport")
            };
            // The designer button starts disabled, and ShowDesignerButton and HideDesignerButton
            // only toggle Enabled, so the button stays on the toolbar even when the host hides it.
            this._btnDesigner = new ButtonItem
            {
                Text = "  " + ReportingLocalizationManager.Get("Caption_Design") + "  ",
                Enabled = false,
                Image = Properties.Resources.reportDesigner as Image,
                ButtonStyle = eButtonStyle.ImageAndText,
                Tooltip = ReportingLocalizationManager.Get("Caption_Design")
            };
            // The default click handler opens the designer through the view model; a host can
            // replace it by calling AttachButtonDesignerEvent with its own handler.
            this.AttachButtonDesignerEvent(this.BtnDesignerOnClick);
            this._btnOpenPdf = new ButtonItem
            {
                Text = string.Empty,
                Enabled = false,
                Image = Properties.Resources.PDF_16 as Image,
                ButtonStyle = eButtonStyle.Default,
                Tooltip = ReportingLocalizationManager.Get("Caption_ExportAndOpenPdf")
            };
            // Removing the handler before adding it keeps exactly one subscription; on a newly
            // created item the removal has no effect.
            this._btnOpenPdf.Click -= this.BtnOpenPdfOnClick;
            this._btnOpenPdf.Click += this.BtnOpenPdfOnClick;
            this._btnSendEmail = new ButtonItem
            {
                Text = string.Empty,
                Enabled = false,
                Image = Properties.Resources._16px_PDF_Senden as Image,
                ButtonStyle = eButtonStyle.Default,
                Tooltip = ReportingLocalizationManager.Get("Caption_SendViaEmail")
            };
            this._btnSendEmail.Click -= this.BtnSendEmailOnClick;
            this._btnSendEmail.Click += this.BtnSendEmailOnClick;
            this._btnPrintWithSettings = new ButtonItem
            {
                Text = string.Empty,
                Enabled = false,
                Image = Properties.Resources.PrintWithSettings as Image,
                ButtonStyle = eButtonStyle.Default,
                Tooltip = ReportingLocalizationManager.Get("Caption_PrintWithSettings")
            };
            // Ctrl+P is bound to print-with-settings, while the viewer's own print button gets
            // Ctrl+Shift+P when EnableDisableButtons enables it.
            this._btnPrintWithSettings.Shortcuts = new ShortcutsCollection(this._btnPrintWithSettings) { eShortcut.CtrlP };
            this._btnPrintWithSettings.Click -= this.BtnPrintWithSettingsOnClick;
            this._btnPrintWithSettings.Click += this.BtnPrintWithSettingsOnClick;
            // Options is the only custom button created enabled, but MainStiViewerOnLoad only
            // places it when the parent form's name contains "viewer".
            this._btnOptions = new ButtonItem
            {
                Text = "  " + ReportingLocalizationManager.Get("Caption_Options") + "  ",
                Enabled = true,
                ButtonStyle = eButtonStyle.TextOnlyAlways,
                Tooltip = ReportingLocalizationManager.Get("Caption_Options")
            };
            this._btnOptions.Click -= this.BtnOptionsOnClick;
            this._btnOptions.Click += this.BtnOptionsOnClick;
            // At this point InitializeComponent has set the size to 800x500, so the wheel starts
            // at 800x473 below a 27-pixel strip and then follows resizes through its anchors.
            this.BeginWait();
        }
        /// <summary>
        /// Receives the exception provider's OnError event and takes no action; ShowError does its
        /// own logging before it calls the provider.
        /// </summary>
        private static void ExceptionProviderOnError(object sender, EventArgs<Exception> e)
        {
        }

        #region ViewerTools
        /// <summary>
        /// Gets or sets the info text
        /// </summary>
        public string InfoText
        {
            get
            {
                try
                {
                    // A null label, for example after Dispose, yields an empty string, and any
                    // exception raised while reading the label gives the same result.
                    return this._lblStatus != null ? this._lblStatus.Text : string.Empty;
                }
                catch
                {
                    return string.Empty;
                }
            }

            set
            {
                // Both targets can be null: the wheel after EndWait and the label after Dispose.
                // Refresh repaints the label at once instead of waiting for the next paint.
                if (this._ctlSpinningWheel != null)
                {
                    this._ctlSpinningWheel.Text = value;
                }
                if (this._lblStatus != null)
                {
                    this._lblStatus.Text = value;
                    this._lblStatus.Refresh();
                }
            }
        }
        /// <summary>
        /// Dient zur Ermittlung des Handles des Controls welches die Implementierung enthält.
        /// Bei erfolgreicher Ermittlung wird das Handle in IntPtr umgewandelt und als Integer-Wert zurückgegeben.
        /// </summary>
        /// <value>The window handle.</value>
        public int WindowHandle
        {
            get
            {
                // Returns 0 when the control has no parent form; otherwise it returns the parent
                // form's window handle cast to int.
                if (this.ParentForm == null)
                {
                    return 0;
                }
                return (int)this.ParentForm.Handle;
            }
        }

        /// <summary>
        /// Gibt einen referenzierten Report-Viewer als Stimulsoft-Report zurück.
        /// </summary>
        /// <value>The report.</value>
        public StiReport Report
        {
            get
            {
                try
                {
                    // Any exception, such as MainStiViewer being null after Dispose, gives null
                    // instead of propagating.
                    return this.MainStiViewer.Report;
                }
                catch
                {
                    return null;
                }
            }

            set
            {
                try
                {
                    // Exceptions are swallowed, so a failed assignment leaves the previous report
                    // in place without any signal to the caller.
                    this.MainStiViewer.Report = value;
                }
                catch
                {
                }
            }
        }

        /// <summary>
        /// Liefert oder setzt das VIewModel
        /// </summary>
        /// <value>The view model.</value>
        public ReportViewerViewModel ViewModel
        {
            get
            {
                try
                {
                    return this._viewModel;
                }
                catch
                {
                    return null;
                }
            }

            set
            {
                // Null is stored as well; removing the handler before adding it avoids a second
                // subscription when the same view model is assigned twice.
                this._viewModel = value;
                if (this._viewModel == null)
                {
                    return;
                }
                this._viewModel.OnInitialized -= this.ViewModelOnInitialized;
                this._viewModel.OnInitialized += this.ViewModelOnInitialized;
            }
        }

        private void ViewModelOnInitialized(object sender, EventArgs eventArgs)
        {
            // Picks the help folder from the application id: "rewe" in any letter case gives
            // "Rewe", and anything else, including null or empty, gives "Abf". For example "REWE"
            // maps to "Rewe" and "Admin" maps to "Abf".
            string helpFolder = this._viewModel.ApplicationId;
            if (string.IsNullOrEmpty(helpFolder))
            {
                helpFolder = "Abf";
            }
            helpFolder = helpFolder.Equals("Rewe", StringComparison.InvariantCultureIgnoreCase) ? "Rewe" : "Abf";
            // Registers F1 help on the viewer, using topic navigation with a fixed keyword, and
            // then points the provider at the chosen folder and "view".
            this._hpHelpProvider.SetHelpNavigator(this.MainStiViewer, HelpNavigator.Topic);
            this._hpHelpProvider.SetShowHelp(this.MainStiViewer, true);
            this._hpHelpProvider.SetHelpKeyword(this.MainStiViewer, "idh_frmsysreport.htm");
            this._hpHelpProvider.SetNamespace(helpFolder, "view");
        }

        /// <summary>Attach a click-eventhandler to the desiger-button</summary>
        /// <param name="eventHandler"></param>
        public void AttachButtonDesignerEvent(EventHandler eventHandler)
        {
            // Only one handler is tracked at a time, so the earlier one is detached first;
            // handlers added to _btnDesigner.Click by any other route are not tracked.
            if (this._btnDesignerEventHandler != null)
            {
                this.DetachButtonDesignerEvent(this._btnDesignerEventHandler);
            }
            this._btnDesigner.Click += eventHandler;
            this._btnDesignerEventHandler = eventHandler;
        }
        /// <summary>Dettaches a click-eventhandler from the desiger-button</summary>
        public void DetachButtonDesignerEvent(EventHandler eventHandler)
        {
            // The remembered handler field is left unchanged, so a later AttachButtonDesignerEvent
            // removes it again, which then has no effect.
            this._btnDesigner.Click -= eventHandler;
        }
        /// <summary>
        /// Möglichkeit im Viewer eine Editor-Button dynamisch einzublenden.
        /// </summary>
        public void ShowDesignerButton()
        {
            this._btnDesigner.Enabled = true;
        }

        /// <summary>
        /// Möglichkeit im Viewer eine Editor-Button dynamisch auszublenden.
        /// </summary>
        public void HideDesignerButton()
        {
            this._btnDesigner.Enabled = false;
        }

        /// <summary>
        /// Schaltet Buttons für Print, PDF und Save am Viewer-Menu frei.
        /// Da bei der Anwendung ReportingApplicationEnum.Main eine Print-Dialog geöffnet wird ist dieser Aufruf für diese Anwendung nicht notwendig.
        /// </summary>
        /// <param name="reportingApplication"></param>
        public void EnablePrintAndSaveButtons(ReportingApplicationEnum reportingApplication)
        {
            try
            {
                // These names must match the lower-case cases in EnableDisableButtons, or they are
                // silently ignored.
                var buttonList = new List<string> { "save", "print", "printwithsettings", "openpdf" };
                // The e-mail button is enabled only for the desktop application, but it is always
                // included when disabling.
                // The ReportingApplicationEnum of part 031 names no Desktop application; compared by name.
                if (reportingApplication.ToString() == "Desktop")
                {
                    buttonList.Add("email");
                }
                // A Desktop application enables five buttons; any other application enables four,
                // and the e-mail button keeps whatever state it had before.
                this.EnableDisableButtons(buttonList, true);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Schaltet die Buttons für Print, PDF und Save am Viewer-Menu ab.
        /// </summary>
        public void DisablePrintAndSaveButtons()
        {
            try
            {
                // All five buttons are disabled, including e-mail, whatever the application is.
                this.EnableDisableButtons(new List<string> { "save", "print", "printwithsettings", "openpdf", "email" }, false);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Enables or disables a ButtonItem in the Viewer ToolBar
        /// </summary>
        /// <param name="buttonList"></param>
        /// <param name="enable"></param>
        public void EnableDisableButtons(List<string> buttonList, bool enable)
        {
            // A null or empty list returns before the toolbar refresh, so nothing is repainted.
            if (buttonList == null)
            {
                return;
            }
            if (buttonList.Count == 0)
            {
                return;
            }
            foreach (string button in buttonList)
            {
                if (string.IsNullOrEmpty(button))
                {
                    continue;
                }
                // Names are matched without regard to case, and unknown names fall through with no
                // effect. Each case has its own try, so one failing button does not stop the
                // others.
                switch (button.ToLower())
                {
                    case "save":
                        try
                        {
                            // "tbSave" and "tbPrint" are names of items in the viewer's own
                            // toolbar; any exception raised while looking them up is logged and
                            // the loop continues.
                            this.MainStiViewer.ToolBar.Items["tbSave"].Enabled = enable;
                        }
                        catch (Exception ex)
                        {
                            TraceLog.LogException(ex);
                        }
                        break;
                    case "printwithsettings":
                        try
                        {
                            this._btnPrintWithSettings.Enabled = enable;
                        }
                        catch (Exception ex)
                        {
                            TraceLog.LogException(ex);
                        }
                        break;
                    case "print":
                        try
                        {
                            // An item that is not a ButtonItem yields null and is skipped without
                            // logging.
                            var btnPrint = this.MainStiViewer.ToolBar.Items["tbPrint"] as ButtonItem;
                            if (btnPrint != null)
                            {
                                btnPrint.Enabled = enable;
                                if (enable)
                                {
                                    // A new shortcut collection is assigned each time the button
                                    // is enabled; disabling the button leaves the existing
                                    // shortcut in place.
                                    btnPrint.Shortcuts = new ShortcutsCollection(btnPrint) { eShortcut.CtrlShiftP };
                                }
                            }
                        }
                        catch (Exception ex)
                        {
                            TraceLog.LogException(ex);
                        }
                        break;
                    case "openpdf":
                        try
                        {
                            this._btnOpenPdf.Enabled = enable;
                        }
                        catch (Exception ex)
                        {
                            TraceLog.LogException(ex);
                        }
                        break;
                    case "email":
                        try
                        {
                            this._btnSendEmail.Enabled = enable;
                        }
                        catch (Exception ex)
                        {
                            TraceLog.LogException(ex);
                        }
                        break;
                }
            }
            try
            {
                // A single refresh runs after all the changes, even when every case failed.
                this.MainStiViewer.ToolBar.Refresh();
            }
            catch (Exception x)
            {
                TraceLog.LogException(x);
            }
        }

        /// <summary>
        /// Setzt den Titel im Viewer
        /// </summary>
        /// <param name="title"></param>
        public void SetTitle(string title)
        {
            // Has no effect while the control is not on a form; otherwise it sets the form's
            // caption.
            if (this.ParentForm != null)
            {
                this.ParentForm.Text = title;
            }
        }

        /// <summary>Setzt das Icon je nach Anwendung im Viewer</summary>
        /// <param name="applicationId"></param>
        public void SetIcon(string applicationId)
        {
            if (this.ParentForm == null)
            {
                return;
            }
            Icon appIcon;
            // The match is exact and case-sensitive: "Abf" and "Rewe" select their icons and any
            // other id selects the admin icon. A null id throws here, because nothing in this
            // method catches exceptions.
            if (applicationId.Equals("Abf"))
            {
                appIcon = Properties.Resources.OLAbf;
            }
            else if (applicationId.Equals("Rewe"))
            {
                appIcon = Properties.Resources.OLRewe;
            }
            else
            {
                appIcon = Properties.Resources.OLAdmin;
            }
            this.ParentForm.Icon = appIcon;
            // The id is only assigned in memory here; the Settings.Default.Save call in
            // ExportReport also writes it out.
            Properties.Settings.Default.ApplicationId = applicationId;
            // The icon is set for any parent form, but the title image only for a BorderlessForm.
            if (!(this.ParentForm is BorderlessForm borderForm))
            {
                return;
            }
            if (applicationId.Equals("Abf"))
            {
                borderForm.SetTitleImage(Properties.Resources.OLAbf1);
            }
            else if (applicationId.Equals("Rewe"))
            {
                borderForm.SetTitleImage(Properties.Resources.OLRewe1);
            }
            else
            {
                borderForm.SetTitleImage(Properties.Resources.OLAdmin1);
            }
        }
        /// <summary>
        /// Ausblenden des Spinning-Controls
        /// </summary>
        public void EndWait()
        {
            // Can be called repeatedly: once the wheel is gone, later calls return at once.
            // BeginWait relies on this to replace an existing wheel.
            if (this._ctlSpinningWheel == null)
            {
                return;
            }
            this._ctlSpinningWheel.Active = false;
            this._ctlSpinningWheel.Visible = false;
            if (this.Controls.Contains(this._ctlSpinningWheel))
            {
                this.Controls.Remove(this._ctlSpinningWheel);
            }
            this._ctlSpinningWheel = null;
        }

        /// <summary>
        /// Zeigt einen Fehler in einer Exception-Message an.
        /// </summary>
        /// <param name="e"></param>
        public void ShowError(Exception e)
        {
            try
            {
                // The wheel is removed first so that it cannot cover the error. A null exception
                // or an empty message then returns without logging or showing anything.
                this.EndWait();
                if (e == null)
                {
                    return;
                }
                if (string.IsNullOrEmpty(e.Message))
                {
                    return;
                }
                TraceLog.LogException(e);
                if (StiExceptionProvider.CustomExceptionProvider != null)
                {
                    // Shows the error through the globally registered provider, which is the one
                    // set by the most recently constructed control.
                    StiExceptionProvider.CustomExceptionProvider.Show(e);
                }
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Schließt einen ReportViewer
        /// </summary>
        public void Close()
        {
            // Closes the whole parent form, not just this control.
            if (this.ParentForm != null)
            {
                this.ParentForm.Close();
            }
        }
        #endregion

        #region Button-Eventhandler
        private void BtnDesignerOnClick(object sender, EventArgs routedEventArgs)
        {
            // When no view model is set, the click does nothing.
            this.ViewModel?.OpenDesigner();
        }

        /// <summary>
        /// Öffnen eines Print-Dialogs aus der Applikation.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="eventArgs"></param>
        private void BtnPrintWithSettingsOnClick(object sender, EventArgs eventArgs)
        {
            if (this.ViewModel == null)
            {
                return;
            }
            if (this.Report == null)
            {
                return;
            }
            try
            {
                // In managed-service or IsSOOE configurations a modal settings dialog opens;
                // otherwise the current report is sent straight to SimplePrint without a dialog.
                if (ConfigurationService.CommonSettings.IsManagedService || ConfigurationService.CommonSettings.IsSOOE)
                {
                    var frm = new PrintWithSettingsForm(this.ViewModel);
                    frm.ShowDialog();
                }
                else
                {
                    this.ViewModel?.SimplePrint(this.Report);
                }
            }
            catch (Exception x)
            {
                TraceLog.LogException(x);
            }
        }

        /// <summary>
        /// Exportiert den Report als PDF-File in ein TEMP-Directory und öffnet dann das PDF-File.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="eventArgs"></param>
        private void BtnOpenPdfOnClick(object sender, EventArgs eventArgs)
        {
            string path;
            try
            {
                // Each click gets a new subfolder named by a GUID under the temporary PDF path, so
                // repeated exports with the same caption do not collide. Dispose deletes these
                // subfolders.
                path = System.IO.Path.Combine(Constants.CreatePdfTmpPathName(), Guid.NewGuid().ToString());
                if (!Directory.Exists(path))
                {
                    Directory.CreateDirectory(path);
                }
            }
            catch (Exception x)
            {
                TraceLog.LogException(x);
                return;
            }
            string fileName;
            try
            {
                // Because a path is given, ExportReport skips the save dialog, writes the file
                // directly, does not update OutputPath, and passes view=true to ExportPdf. An
                // empty result means nothing was exported.
                fileName = this.ExportReport(new StiPdfExportService(), path, false, true);
                if (!string.IsNullOrEmpty(fileName))
                {
                    TraceLog.Logger.LogInformation("PDF-File created {0}", fileName);
                }
            }
            catch (Exception x)
            {
                TraceLog.LogException(x);
            }
        }

        /// <summary>Report über OLMail über E-Mail versenden.</summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void BtnSendEmailOnClick(object sender, EventArgs e)
        {
            if (this.Report == null)
            {
                return;
            }
            if (this.ViewModel == null)
            {
                return;
            }
            try
            {
                // Both the report and the view model must be present; the call passes true as the
                // second argument to SendViaEmail.
                this.ViewModel.SendViaEmail(this.Report, true);
            }
            catch (Exception ex)
            {
                TraceLog.LogException(ex);
            }
        }
        /// <summary>Öffenen des OptionsDialog des Viewer</summary>
        /// <param name="sender"></param>
        /// <param name="eventArgs"></param>
        private void BtnOptionsOnClick(object sender, EventArgs eventArgs)
        {
            try
            {

                // The dialog is modal and owned by this control. After it closes, the view model
                // re-reads its parameters, and any exception in the whole sequence is swallowed.
                var viewerOptions = new VwOptionsForm { Text = ReportingLocalizationManager.Get("Caption_Options") };
                viewerOptions.ShowDialog(this);
                if (this.ViewModel == null)
                {
                    return;
                }
                this.ViewModel.ReinitParameters();
            }
            catch
            {
            }
        }
        #endregion

        /// <summary>
        /// Hides the viewer's standard commands except print and save, and disables both of those
        /// until EnablePrintAndSaveButtons turns them on.
        /// </summary>
        private void MainStiViewerOnLoad(object sender, EventArgs eventArgs)
        {

            this.MainStiViewer.ShowCloseButton = false;
            this.MainStiViewer.ShowPageDelete = false;
            this.MainStiViewer.ShowPageDesign = false;
            this.MainStiViewer.ShowPageNew = false;
            this.MainStiViewer.ShowPageSize = false;
            this.MainStiViewer.ShowOpen = false;
            this.MainStiViewer.ShowPrint = true;
            this.MainStiViewer.ShowSave = true;
            this.MainStiViewer.ShowSaveDocumentFile = false;
            this.MainStiViewer.ShowSendEMail = false;
            this.MainStiViewer.ShowSendEMailDocumentFile = false;

            try
            {
                var btnPrint = this.MainStiViewer.ToolBar.Items["tbPrint"] as ButtonItem;
                if (btnPrint != null)
                {
                    btnPrint.Enabled = false;
                }
            }
            catch { }
            try
            {
                this.MainStiViewer.ToolBar.Items["tbSave"].Enabled = false;
            }
            catch { }
            // Insert position for the separator, options and designer items, moved forward after
            // each successful insert. Traced: not managed and parent form named "viewer" gives
            // separator 17, options 18, designer 19; managed with any other parent gives separator
            // 16, designer 17.
            var indexNewItem = 16;
            try
            {
                // The custom buttons take positions 1, 2 and 3, right after the first existing
                // toolbar item.
                this.MainStiViewer.ToolBar.Items.Insert(1, this._btnPrintWithSettings);
            }
            catch
            {
            }
            try
            {
                this.MainStiViewer.ToolBar.Items.Insert(2, this._btnSendEmail);
            }
            catch
            {
            }
            // The PDF button is left out in managed-service mode, and the index only moves forward
            // when the insert succeeds.
            if (!ConfigurationService.CommonSettings.IsManagedService)
            {
                try
                {
                    this.MainStiViewer.ToolBar.Items.Insert(3, this._btnOpenPdf);
                    indexNewItem++;
                }
                catch
                {
                }
            }
            try
            {
                // Added at the end of the toolbar, unlike the inserts that follow, which go to
                // fixed positions.
                this.MainStiViewer.ToolBar.Items.Add(this._lblStatus);
            }
            catch
            {
            }
            try
            {
                this.MainStiViewer.ToolBar.Items.Insert(indexNewItem, new Separator());
                indexNewItem++;
            }
            catch
            {
            }
            try
            {
                // Uses the same case-insensitive "viewer" name test on the parent form as SetSize
                // does.
                if (this.ParentForm != null && !string.IsNullOrEmpty(this.ParentForm.Name) && this.ParentForm.Name.ToLower().Contains("viewer"))
                {
                    this.MainStiViewer.ToolBar.Items.Insert(indexNewItem, this._btnOptions);
                    indexNewItem++;
                }
            }
            catch
            {
            }
            try
            {
                this.MainStiViewer.ToolBar.Items.Insert(indexNewItem, this._btnDesigner);
            }
            catch
            {
            }
            // Localize and Refresh run outside any try, so an exception here leaves the Load
            // handler, unlike the inserts above it.
            this.MainStiViewer.Localize();
            this.MainStiViewer.Refresh();
        }

        /// <summary>
        /// Handles the export requested by the viewer.
        /// </summary>
        /// <param name="sender">StiReportViewer control sender.</param>
        /// <param name="eventArgs">StiProcessExport control eventArgs.</param>
        private void MainStiViewerOnProcessExport(object sender, EventArgs eventArgs)
        {
            // Senders that are not export services are ignored. An empty path with the dialog
            // enabled makes ExportReport start in the remembered output folder and store the
            // folder the user picks.
            if (!(sender is StiExportService service))
            {
                return;
            }
            this.ExportReport(service, string.Empty, true, false);
        }

        /// <summary>
        /// Click auf Print im StiLabel-Viewer ausgelöst
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="eventArgs"></param>
        private void MainStiWpfViewerReportPrint(object sender, EventArgs eventArgs)
        {
            if (this.ViewModel == null)
            {
                // Unlike the other handlers, this one throws when no view model is set, and the
                // exception leaves the event handler.
                throw new Exception("ReportViewerWpfUserControl - View Model not initialized");
            }
            try
            {
                // InitPrinting runs before PrintReport; a failure in either call is logged and
                // printing stops.
                this.ViewModel.InitPrinting();
                this.ViewModel.PrintReport();
            }
            catch (Exception x)
            {
                TraceLog.LogException(x);
            }
        }

        /// <summary>
        /// Returns the full path of the exported file, or an empty string after any early exit or
        /// exception. Callers treat an empty string as nothing exported.
        /// </summary>
        private string ExportReport(StiExportService service, string path, bool showFileSaveDialog, bool view)
        {
            try
            {
                if (this.ViewModel == null)
                {
                    return string.Empty;
                }
                var okPath = false;
                // okPath is set only when the caller passes no path: the export starts from the
                // saved OutputPath, falls back to the desktop when that is empty, and stores the
                // folder afterwards.
                if (string.IsNullOrEmpty(path))
                {
                    path = Properties.Settings.Default.OutputPath;
                    okPath = true;
                }
                if (string.IsNullOrEmpty(path))
                {
                    path = System.Environment.GetFolderPath(System.Environment.SpecialFolder.Desktop);
                }
                var defaultFilter = ReportingLocalizationManager.Get("Filter_allFiles");
                string extension;
                try
                {
                    extension = service.DefaultExtension;
                }
                catch
                {
                    extension = string.Empty;
                }
                try
                {
                    // Builds the filter from the menu name without "..." plus the extension,
                    // followed by all files. For example "Text..." with "txt" becomes "Text
                    // (*.txt)|*.txt|" followed by the all-files filter.
                    defaultFilter = $"{service.ExportNameInMenu.Replace("...", "")} (*.{extension})|*.{extension}" + "|" + defaultFilter;
                }
                catch
                {
                    defaultFilter = ReportingLocalizationManager.Get("Filter_allFiles");
                }
                StiExportFormat exportFormat;
                try
                {
                    // When reading ExportFormat throws, the filter is rebuilt by service type:
                    // image services get image formats, data services get CSV, and any other
                    // service stays None and returns empty just below.
                    exportFormat = service.ExportFormat;
                }
                catch
                {
                    defaultFilter = ReportingLocalizationManager.Get("Filter_allFiles");
                    exportFormat = StiExportFormat.None;
                    var exportNameInMenu = service.ExportNameInMenu.Replace("...", "");
                    if (service is StiImageExportService)
                    {
                        // Each entry is placed in front of the previous ones, so the final order
                        // is bmp, emf, gif, jpg, pcx, png, svg, svgz, tif, then all files. The
                        // extension variable keeps whatever DefaultExtension returned.
                        defaultFilter = $"{exportNameInMenu} (*.{"tif"})|*.{"tif"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"svgz"})|*.{"svgz"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"svg"})|*.{"svg"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"png"})|*.{"png"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"pcx"})|*.{"pcx"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"jpg"})|*.{"jpg"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"gif"})|*.{"gif"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"emf"})|*.{"emf"}" + "|" + defaultFilter;
                        defaultFilter = $"{exportNameInMenu} (*.{"bmp"})|*.{"bmp"}" + "|" + defaultFilter;
                        exportFormat = StiExportFormat.Image;
                    }
                    else if (service is StiDataExportService)
                    {
                        defaultFilter = $"{exportNameInMenu} (*.{"csv"})|*.{"csv"}" + "|" + defaultFilter;
                        exportFormat = StiExportFormat.Csv;
                    }
                }
                if (exportFormat == StiExportFormat.None)
                {
                    return string.Empty;
                }
                if (this.ParentForm == null)
                {
                    return string.Empty;
                }
                // The suggested name is the report caption plus "." plus the extension, with
                // invalid file-name characters removed; an empty extension leaves a trailing dot.
                var fileName = ReportViewerViewModel.RemoveInvalidFileNameChars(this.ViewModel.ReportCaption + "." + extension);
                if (showFileSaveDialog)
                {
                    // The dialog receives the filter, filter index 0, the extension, the start
                    // folder and the suggested name. An empty result, for example when the user
                    // cancels, is handled just below.
                    fileName = FileDialogs.GetFileForSaving(this.ParentForm, string.Empty, defaultFilter, 0, extension, path, fileName);
                }
                else
                {
                    // Without a dialog, an existing file of that name is deleted first; if the
                    // delete fails, the user sees an error message and nothing is exported.
                    fileName = System.IO.Path.Combine(path, fileName);
                    try
                    {
                        if (File.Exists(fileName))
                        {
                            File.Delete(fileName);
                        }
                    }
                    catch (Exception x)
                    {
                        TraceLog.LogException(x);
                        MsgBox.Error(this, string.Format(Properties.Resources.Error_DeleteFile, fileName, System.Environment.NewLine, x.Message), Properties.Resources.Caption_ReportViewer);
                        return string.Empty;
                    }
                }
                if (string.IsNullOrEmpty(fileName))
                {
                    return string.Empty;
                }
                // For image exports the format comes from the chosen file's extension, with TIFF
                // as the default when none matches. For example "Report.PNG" gives ImagePng, and
                // ".svgz" does not match the ".svg" test.
                if (exportFormat == StiExportFormat.Image)
                {
                    exportFormat = StiExportFormat.ImageTiff;
                    if (fileName.ToLower().EndsWith(".bmp")) { exportFormat = StiExportFormat.ImageBmp; }
                    if (fileName.ToLower().EndsWith(".png")) { exportFormat = StiExportFormat.ImagePng; }
                    if (fileName.ToLower().EndsWith(".gif")) { exportFormat = StiExportFormat.ImageGif; }
                    if (fileName.ToLower().EndsWith(".jpg") || fileName.ToLower().EndsWith(".jpeg")) { exportFormat = StiExportFormat.ImageJpeg; }
                    if (fileName.ToLower().EndsWith(".tif") || fileName.ToLower().EndsWith(".tiff")) { exportFormat = StiExportFormat.ImageTiff; }
                    if (fileName.ToLower().EndsWith(".pcx")) { exportFormat = StiExportFormat.ImagePcx; }
                    if (fileName.ToLower().EndsWith(".emf")) { exportFormat = StiExportFormat.ImageEmf; }
                    if (fileName.ToLower().EndsWith(".svg")) { exportFormat = StiExportFormat.ImageSvg; }
                    if (fileName.ToLower().EndsWith(".svgz")) { exportFormat = StiExportFormat.ImageSvgz; }
                }
                if (exportFormat == StiExportFormat.None)
                {
                    return string.Empty;
                }
                // Data exports are written as CSV.
                if (exportFormat == StiExportFormat.Data)
                {
                    exportFormat = StiExportFormat.Csv;
                }
                // PDF goes through ExportPdf with the view flag; every other format goes through
                // ExportDoc, which does not receive that flag.
                if (exportFormat == StiExportFormat.Pdf)
                {
                    this.ViewModel.ExportPdf(this.Report, fileName, view);
                }
                else
                {
                    this.ViewModel.ExportDoc(this.Report, exportFormat, fileName);
                }
                // When okPath is set, the folder of the written file becomes the new OutputPath.
                // Settings.Save writes every setting, including the ApplicationId set by SetIcon.
                if (okPath)
                {
                    var fi = new System.IO.FileInfo(fileName);
                    if (fi.Directory != null && Directory.Exists(fi.Directory.FullName))
                    {
                        Properties.Settings.Default.OutputPath = fi.Directory.FullName;
                        Properties.Settings.Default.Save();
                    }
                }
                // AfterExport runs once after each successful export, before the file name is
                // returned.
                this.ViewModel.AfterExport();
                return fileName;
            }
            catch (Exception x)
            {
                TraceLog.LogException(x);
                return string.Empty;
            }
        }

        /// <summary>
        /// Shows the linear Wheel.
        /// </summary>
        public void BeginWait()
        {
            // Any existing wheel is removed first, so at most one exists at a time. The wheel sits
            // 27 pixels down, leaving that top strip uncovered, and takes the control's current
            // size minus 27 in height.
            this.EndWait();
            this._ctlSpinningWheel = new SpinningWheel
            {
                StylePreset = SpinningWheel.StylePresets.Firefox,
                BackColor = System.Drawing.Color.White,
                Color = Color.FromArgb(102, 102, 102),
                Location = new Point(0, 27),
                Name = "CtlSpinningWheel",
                Size = new Size(this.Width, this.Height - 27),
                Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right,
                TabIndex = 2,
                TabStop = false,
                InnerCircleRadius = 49,
                OuterCircleRadius = 50,
                NumberSpoke = 20,
                RotationSpeed = 100,
                SpokeThickness = 8,
                Active = true,
                Text = ReportingLocalizationManager.Get("Msg_LoadingReport") + ReportingLocalizationManager.Get("Caption_Dots")
            };
            this.Controls.Add(this._ctlSpinningWheel);
            // Moves the wheel in front of the viewer, which fills the whole control.
            this._ctlSpinningWheel.BringToFront();
        }

        /// <summary>Dispose UserControl</summary>
        public void Dispose()
        {
            // Because this method hides Component.Dispose, a call made through a Component or
            // Control reference goes straight to the base method and skips this cleanup. Every
            // step is wrapped so that base.Dispose() is still reached.
            try
            {
                try
                {
                    try
                    {
                        // Deletes every subfolder of the temporary PDF path, not only those this
                        // instance created. A folder that is still in use is logged, and the loop
                        // moves on to the next one.
                        var dirs = Directory.GetDirectories(Constants.CreatePdfTmpPathName());
                        if (dirs != null && dirs.Length > 0)
                        {
                            foreach (string dir in dirs)
                            {
                                try
                                {
                                    if (string.IsNullOrEmpty(dir))
                                    {
                                        continue;
                                    }
                                    if (Directory.Exists(dir))
                                    {
                                        Directory.Delete(dir, true);
                                    }
                                }
                                catch (Exception x)
                                {
                                    TraceLog.Logger.LogError("Das temporäre Verzeichnis {0} kann nicht gelöscht werden. Es sind noch Dateien geöffnet.", dir);
                                    TraceLog.LogException(x);
                                }
                            }
                        }
                    }
                    catch
                    {
                    }
                    try
                    {
                        // Report forwards to MainStiViewer.Report, so setting it to null here
                        // normally leaves the viewer's report null by the time the next block
                        // runs.
                        if (this.Report != null)
                        {
                            this.Report.DataStore.Clear();
                            this.Report.DataSources.Clear();
                            this.Report.RenderedPages.Clear();
                            this.Report.Dispose();
                        }
                        this.Report = null;
                    }
                    catch
                    {
                    }
                    try
                    {
                        if (this.MainStiViewer != null)
                        {
                            // Removes the three subscriptions that the constructor added.
                            this.MainStiViewer.ClickPrintButton -= this.MainStiWpfViewerReportPrint;
                            this.MainStiViewer.ProcessExport -= this.MainStiViewerOnProcessExport;
                            this.MainStiViewer.Load -= this.MainStiViewerOnLoad;
                            if (this.MainStiViewer.Report != null)
                            {
                                this.MainStiViewer.Report.DataStore.Clear();
                                this.MainStiViewer.Report.DataSources.Clear();
                                this.MainStiViewer.Report.RenderedPages.Clear();
                                this.MainStiViewer.Report.Dispose();
                            }
                            this.MainStiViewer.Report = null;
                        }
                        this.MainStiViewer = null;
                    }
                    catch
                    {
                    }
                    try
                    {
                        // _btnPrintWithSettings is readonly and is not handled here, so it keeps
                        // its click handler.
                        this._lblStatus = null;
                        if (this._btnDesigner != null)
                        {
                            if (this._btnDesignerEventHandler != null)
                            {
                                this._btnDesigner.Click -= this._btnDesignerEventHandler;
                            }
                            this._btnDesigner = null;
                        }
                        if (this._btnOpenPdf != null)
                        {
                            this._btnOpenPdf.Click -= this.BtnOpenPdfOnClick;
                            this._btnOpenPdf = null;
                        }
                        if (this._btnSendEmail != null)
                        {
                            this._btnSendEmail.Click -= this.BtnSendEmailOnClick;
                            this._btnSendEmail = null;
                        }
                        if (this._btnOptions != null)
                        {
                            this._btnOptions.Click -= this.BtnOptionsOnClick;
                            this._btnOptions = null;
                        }
                    }
                    catch
                    {
                    }
                    if (this._viewModel != null)
                    {
                        this._viewModel.OnInitialized -= this.ViewModelOnInitialized;
                    }
                }
                catch (Exception x)
                {
                    TraceLog.LogException(x);
                }
                // Runs even when the cleanup above failed; the outer catch swallows anything
                // thrown by the base disposal.
                base.Dispose();
            }
            catch
            {
            }
        }

        /// <summary>Minimiert den ReportViewer.</summary>
        public void Minimize()
        {
            try
            {
                if (this.ParentForm != null)
                {
                    // Records the current bounds first so that Restore can return the form to
                    // them.
                    this.SaveSize();
                    this.ParentForm.WindowState = FormWindowState.Minimized;
                }
            }
            catch { }
        }

        /// <summary>Maximiert den ReportViewer.</summary>
        public void Maximize()
        {
            try
            {
                if (this.ParentForm != null)
                {
                    this.SaveSize();
                    this.ParentForm.WindowState = FormWindowState.Maximized;
                }
            }
            catch { }
        }

        /// <summary>Stellt den ReportViewer in der Ausgangsposition zurück.</summary>
        public void Restore()
        {
            try
            {
                if (this.ParentForm != null)
                {
                    this.ParentForm.WindowState = FormWindowState.Normal;
                    // Reapplies the recorded bounds through SetSize. If nothing was recorded they
                    // are zero, and SetSize rejects them at its size check because 0 <= 480.
                    this.SetSize(this._top, this._left, this._height, this._width);
                }
            }
            catch { }
        }

        /// <summary>Bringt den ReportViewer in den Vordergrund.</summary>
        public void Activate()
        {
            try
            {
                if (this.ParentForm != null)
                {
                    this.ParentForm.Activate();
                    // Turning TopMost on and then off raises the form above other windows without
                    // leaving it topmost.
                    this.ParentForm.TopMost = true;
                    this.ParentForm.TopMost = false;
                }
            }
            catch { }
        }

        /// <summary>Positioniert den ReportVierwer.</summary>
        /// <param name="top">Top-Position.</param>
        /// <param name="left">Left-Position.</param>
        /// <param name="height">Höhe des Viewer.</param>
        /// <param name="width">Breite des Viewer.</param>
        public void SetSize(int top, int left, int height, int width)
        {
            try
            {
                if (this.ParentForm == null)
                {
                    return;
                }
                // The bounds are applied only when the parent form's name contains "viewer", the
                // Reporting/ViewerAlignToAppWorkspace value is not 0 (default 1), the bounds
                // differ from the current ones, and height > 480 and width > 640. For example 600
                // by 800 is applied, but a height of 480 is rejected.
                if (string.IsNullOrEmpty(this.ParentForm.Name))
                {
                    return;
                }
                if (!this.ParentForm.Name.ToLower().Contains("viewer"))
                {
                    return;
                }
                if (ConfigurationService.ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "ViewerAlignToAppWorkspace", 1) == 0)
                {
                    return;
                }
                if (this.ParentForm.Top == top && this.ParentForm.Left == left && this.ParentForm.Height == height && this.ParentForm.Width == width)
                {
                    return;
                }
                if (height <= 480 || width <= 640)
                {
                    return;
                }
                this.ParentForm.Top = top;
                this.ParentForm.Left = left;
                this.ParentForm.Height = height;
                this.ParentForm.Width = width;
                // The newly applied bounds are recorded so that a later Restore returns to them.
                this.SaveSize();
            }
            catch { }
        }
        /// <summary>
        /// Position und Größe des ReportViewers speichern.
        /// </summary>
        private void SaveSize()
        {
            try
            {
                if (this.ParentForm == null)
                {
                    return;
                }
                // Copies the parent form's current bounds into the four fields that Restore uses.
                this._top = this.ParentForm.Top;
                this._left = this.ParentForm.Left;
                this._height = this.ParentForm.Height;
                this._width = this.ParentForm.Width;
            }
            catch { }
        }

        /// <summary>Clean up any resources being used.</summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            // Called by base.Dispose(); it disposes the designer container when that container is
            // set.
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Builds the viewer docked to fill the control, with both at a default size of 800x500.
        /// </summary>
        private void InitializeComponent()
        {
            this.MainStiViewer = new StiViewerControl();
            this.SuspendLayout();
            // 
            // MainStiViewer
            // 
            this.MainStiViewer.AllowDrop = true;
            this.MainStiViewer.BackColor = System.Drawing.Color.White;
            this.MainStiViewer.BackgroundImageLayout = ImageLayout.Center;
            this.MainStiViewer.Dock = DockStyle.Fill;
            this.MainStiViewer.Location = new Point(0, 0);
            this.MainStiViewer.Name = "MainStiViewer";
            this.MainStiViewer.Report = null;
            this.MainStiViewer.RightToLeft = RightToLeft.No;
            this.MainStiViewer.ShowZoom = true;
            this.MainStiViewer.Size = new Size(800, 500);
            this.MainStiViewer.TabIndex = 0;
            // 
            // ReportViewerWinUserControl
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.Controls.Add(this.MainStiViewer);
            this.Name = "ReportViewerWinUserControl";
            this.Size = new Size(800, 500);
            this.ResumeLayout(false);
        }

        /// <summary>Gets or sets the visibility of the viewer.</summary>
        bool IReportViewerControl.Visible
        {
            // Forwards to the control's own Visible property.
            get
            {
                return this.Visible;
            }

            set
            {
                this.Visible = value;
            }
        }

        /// <summary>Brings the viewer to the front.</summary>
        void IReportViewerControl.BringToFront()
        {
            // Forwards to Control.BringToFront, which raises this control within its parent's
            // z-order.
            this.BringToFront();
        }
    }
}

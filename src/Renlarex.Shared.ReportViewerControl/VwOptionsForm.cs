/*
 * Shows a two-tab dialog that loads the report viewer's per-user settings from the "Reporting"
 * section, lets the user edit them, and writes them back. The constructor builds the controls and
 * localises their captions. The Load handler then copies stored values into the controls, and the
 * Save click writes them back in the same units before closing. Three checkbox handlers keep the
 * PDF options consistent: PDF/A forces embedded fonts through InitPdfACompliance, and embedded and
 * standard fonts exclude each other. Nothing is stored until Save, and Cancel or Escape only
 * closes the form.
 */
using System;
using System.Drawing;
using System.Threading;
using System.Windows.Forms;

using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Shared.ReportViewerControl.Properties;
using Stimulsoft.Report.Export;

namespace Renlarex.Shared.ReportViewerControl
{
    /// <summary>
    /// Options dialog derived from BorderlessForm. AcceptButton and CancelButton map Enter to Save
    /// and Escape to Cancel.
    /// </summary>
    public class VwOptionsForm : BorderlessForm
    {
        #region Constants

        /// <summary>
        /// Suffix for the resolution value label.
        /// </summary>
        private const string Dpi = " dpi";

        #endregion

        #region Members

        /// <summary>
        /// Designer container, released in Dispose when it is not null.
        /// </summary>
        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.GroupBox grpOptions;
        private System.Windows.Forms.CheckBox chkAlignToAppWindow;
        private System.Windows.Forms.Button BtnSave;
        private System.Windows.Forms.Button BtnCancel;
        private System.Windows.Forms.CheckBox chkPrintBackgroundPictures;
        private System.Windows.Forms.GroupBox grpPdfExport;
        private System.Windows.Forms.Label lblPdfImageResolution;
        private System.Windows.Forms.TrackBar tbPdfImageResolution;
        private System.Windows.Forms.Label lblPdfImageQuality;
        private System.Windows.Forms.TrackBar tbPdfImageQuality;
        private System.Windows.Forms.Label lblPdfImageResolutionMax;
        private System.Windows.Forms.Label lblPdfImageResolutionMin;
        private System.Windows.Forms.Label lblPdfImageQualityMax;
        private System.Windows.Forms.Label lblPdfImageQualityMin;
        private System.Windows.Forms.Label lblPdfImageResolutionValue;
        private System.Windows.Forms.Label lblPdfImageQualityValue;
        private System.Windows.Forms.CheckBox chkPdfStandardFonts;
        private System.Windows.Forms.CheckBox chkPdfEmbeddedFonts;
        private System.Windows.Forms.CheckBox chkPdfACompliance;
        private System.Windows.Forms.TabControl tcOptions;
        private System.Windows.Forms.TabPage tpCommon;
        private System.Windows.Forms.TabPage tpPdfExport;
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.Label LblPdfAComplianceModeText;
        private System.Windows.Forms.ComboBox CboPdfAComplianceMode;

        #endregion

        #region Construction

        /// <summary>
        /// Builds the controls, localises the captions and picks the title image. No settings are
        /// read until the Load handler runs.
        /// </summary>
        public VwOptionsForm()
            : base()
        {
            // Must run first, because the caption assignments below use controls that exist only
            // after it.
            InitializeComponent();

            // Each caption comes from the localisation lookup and replaces the text the designer
            // set.
            grpOptions.Text = ReportingLocalizationManager.Get("Caption_Options");
            BtnCancel.Text = ReportingLocalizationManager.Get("Caption_Cancel");
            BtnSave.Text = ReportingLocalizationManager.Get("Caption_Save");
            tpCommon.Text = ReportingLocalizationManager.Get("Caption_Options_Common");
            chkAlignToAppWindow.Text = ReportingLocalizationManager.Get("Caption_AlignToAppWindow");
            chkPrintBackgroundPictures.Text = ReportingLocalizationManager.Get("Caption_PrintBackgroundPictures");
            tpPdfExport.Text = ReportingLocalizationManager.Get("Caption_PDFExportSettings");
            lblPdfImageQuality.Text = ReportingLocalizationManager.Get("Caption_PDFExportImageQuality");
            lblPdfImageResolution.Text = ReportingLocalizationManager.Get("Caption_PDFExportImageResolution");
            LblPdfAComplianceModeText.Text = ReportingLocalizationManager.Get("Caption_PDFExportPdfAComplianceMode");
            chkPdfACompliance.Text = ReportingLocalizationManager.Get("Caption_PDFExportPdfACompliance");
            chkPdfEmbeddedFonts.Text = ReportingLocalizationManager.Get("Caption_PDFExportEmbeddedFonts");
            chkPdfStandardFonts.Text = ReportingLocalizationManager.Get("Caption_PDFExportStandardPdfFonts");

            // Check, what the name of the appliaction is.
            if ("Abf".Equals(Properties.Settings.Default.ApplicationId))
            {
                // Replace the title image with the software ID picture.
                this.SetTitleImage(Resources.OLAbf1);
            }
            else if ("Rewe".Equals(Properties.Settings.Default.ApplicationId))
            {
                // Replace the title image with the software ID picture.
                this.SetTitleImage(Resources.OLRewe1);
            }
            else
            {
                // Replace the title image with the software ID picture.
                this.SetTitleImage(Resources.OLAdmin1);
            }
        }

        #endregion

        #region Event Handler

        /// <summary>
        /// Keeps the group caption in step with the form title, which the load handler sets from
        /// the localised resource.
        /// </summary>
        private void VwOptionsFormTextChanged(object sender, EventArgs e)
        {
            // Exceptions are logged and swallowed, as in most handlers here, so a failure does not
            // reach the message loop.
            try
            {
                // Fires during InitializeComponent too, when the title is the designer name,
                // before the constructor sets the localised caption.
                grpOptions.Text = this.Text;
            }
            catch (Exception ex)
            {
                // Log trace.
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Runs before the form is first shown and after the constructor, so every control already
        /// exists when the stored values are copied in.
        /// </summary>
        private void VwOptionsFormLoad(object sender, EventArgs e)
        {
            // A single try covers every read, so the first value that throws leaves all later
            // controls at their designer state.
            try
            {
                // Assigning the title fires TextChanged, which copies this caption into grpOptions
                // as well.
                this.Text = ReportingLocalizationManager.Get("Caption_Options");
                // Missing values fall back to these defaults: align on, background pictures off,
                // PDF/A on, both font boxes on. With PDF/A on, standard fonts then end unchecked.
                chkAlignToAppWindow.Checked = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "ViewerAlignToAppWorkspace", 1) != 0;
                chkPrintBackgroundPictures.Checked = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "PrintBackgroundPictures", 0) != 0;
                // Stored value is a TrackBar position of 0..10, shown divided by ten, so 10 is
                // displayed as 1 in the current culture's format. Out-of-range stored values throw
                // here and abort the rest of the load.
                tbPdfImageQuality.Value = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "PdfImageQuality", 10);
                // Stored value is a TrackBar position of 0..120, shown times ten as dpi, so 30
                // means 300 dpi. A stored value outside 0..120 makes the Value setter throw, and
                // the catch below then skips every later line, leaving the PDF/A state
                // uninitialised.
                tbPdfImageResolution.Value = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "PdfImageResolution", 30);
                // TrackBar.Scroll fires only when the user moves the slider, not when Value is set
                // in code, so both value labels must be filled in by hand here.
                lblPdfImageQualityValue.Text = (tbPdfImageQuality.Value / 10.0f).ToString(Thread.CurrentThread.CurrentCulture);
                lblPdfImageResolutionValue.Text = (tbPdfImageResolution.Value * 10).ToString(Thread.CurrentThread.CurrentCulture) + Dpi;
                // If this changes the box from its unchecked designer state, CheckedChanged runs
                // InitPdfACompliance now, before the mode and fonts are loaded. The call at the
                // end then applies the rule again to the loaded values.
                chkPdfACompliance.Checked = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "PdfACompliance", 1) != 0;
                // The stored text is set directly, not matched against the list, so any saved
                // string is shown as is. When PDF/A is off, InitPdfACompliance clears it, and
                // saving then stores an empty string.
                CboPdfAComplianceMode.Text = ConfigurationAccess.CurrentUserConfig.QueryValueString("Reporting",
                    "PdfAComplianceMode", StiPdfComplianceMode.PdfA3.ToString());
                // Setting the font boxes fires their CheckedChanged handlers in turn. Example with
                // PDF/A off and both stored as 1: embedded turns on, then standard turns on and
                // its handler clears embedded, so standard fonts end checked and embedded
                // unchecked.
                chkPdfEmbeddedFonts.Checked = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "PdfEmbeddedFonts", 1) != 0;
                chkPdfStandardFonts.Checked = ConfigurationAccess.CurrentUserConfig.QueryValueInt32("Reporting", "PdfStandardFonts", 1) != 0;
                // Must run after both font checkboxes and the mode text are loaded, because it
                // overrides them when PDF/A is on: embedded fonts are forced on and the mode falls
                // back to PdfA3 when empty.
                InitPdfACompliance();
            }
            catch (Exception ex)
            {
                // Log trace.
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Writes every option in the same units it was read in: checkboxes as 0/1, sliders as raw
        /// positions, the mode as text. If any write throws, the dialog stays open with the earlier
        /// values already saved.
        /// </summary>
        private void BtnSaveClick(object sender, EventArgs e)
        {
            try
            {
                // Convert.ToInt32 turns the check state into 1 or 0, matching the != 0 test used
                // when loading.
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "ViewerAlignToAppWorkspace", Convert.ToInt32(chkAlignToAppWindow.Checked));
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PrintBackgroundPictures", Convert.ToInt32(chkPrintBackgroundPictures.Checked));
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PdfImageQuality", tbPdfImageQuality.Value);
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PdfImageResolution", tbPdfImageResolution.Value);
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PdfACompliance", Convert.ToInt32(chkPdfACompliance.Checked));
                // Writes whatever text the combo holds, including typed text that matches no list
                // entry, since the combo is editable.
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PdfAComplianceMode", CboPdfAComplianceMode.Text);
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PdfEmbeddedFonts", Convert.ToInt32(chkPdfEmbeddedFonts.Checked));
                ConfigurationAccess.CurrentUserConfig.SetValue("Reporting", "PdfStandardFonts", Convert.ToInt32(chkPdfStandardFonts.Checked));
                // Hiding before closing keeps a half-closed form from being seen.
                this.Hide();
                // Close is needed here because BtnSave carries no DialogResult of its own.
                this.Close();
            }
            catch (Exception ex)
            {
                // Log trace.
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Closes without writing anything, so edits made in the dialog are dropped. On a modal
        /// dialog the button's Cancel DialogResult already ends it, and Hide and Close also close a
        /// form shown without ShowDialog.
        /// </summary>
        private void BtnCancelClick(object sender, EventArgs e)
        {
            try
            {
                this.Hide();
                this.Close();
            }
            catch (Exception ex)
            {
                // Log trace.
                TraceLog.LogException(ex);
            }
        }

        /// <summary>
        /// Same scaling as in load, position divided by ten, so position 7 shows 0.7.
        /// </summary>
        private void TbPdfImageQualityScroll(object sender, EventArgs e)
        {
            lblPdfImageQualityValue.Text = (tbPdfImageQuality.Value / 10.0f).ToString(Thread.CurrentThread.CurrentCulture);
        }

        /// <summary>
        /// Same scaling as in load, position times ten, so position 45 shows 450 dpi.
        /// </summary>
        private void TbPdfImageResolutionScroll(object sender, EventArgs e)
        {
            lblPdfImageResolutionValue.Text = (tbPdfImageResolution.Value * 10).ToString(Thread.CurrentThread.CurrentCulture) + Dpi;
        }

        private void grpPdfExport_Enter(object sender, EventArgs e)
        {

        }

        private void grpOptions_Enter(object sender, EventArgs e)
        {

        }

        /// <summary>
        /// Applies the PDF/A rule. When it is on, embedded fonts are forced and both font boxes are
        /// locked, and only the mode list is editable. When it is off, the font boxes are editable
        /// and the mode is cleared and disabled.
        /// </summary>
        private void InitPdfACompliance()
        {
            try
            {
                // Called from the load handler and from every change of the PDF/A box, so the lock
                // state follows the checkbox after each change and after load.
                if (chkPdfACompliance.Checked)
                {
                    // Checking embedded fonts fires its CheckedChanged handler, which unchecks
                    // standard fonts, so both end in the required state before they are disabled.
                    chkPdfEmbeddedFonts.Checked = true;
                    // Disabling only blocks the user. Code can still set Checked on these boxes,
                    // and their handlers still fire.
                    chkPdfEmbeddedFonts.Enabled = false;
                    chkPdfStandardFonts.Enabled = false;
                    CboPdfAComplianceMode.Enabled = true;

                    // During load this can first be reached before the stored mode is read. The
                    // PdfA3 set here is then overwritten by the stored text at the next step.
                    if (string.IsNullOrEmpty(CboPdfAComplianceMode.Text))
                    {
                        // Uses the enum name as text. Saving writes exactly this text back, so the
                        // stored mode and the list entries are expected to match the enum's names.
                        CboPdfAComplianceMode.Text = StiPdfComplianceMode.PdfA3.ToString();
                    }
                }
                else
                {
                    chkPdfEmbeddedFonts.Enabled = true;
                    chkPdfStandardFonts.Enabled = true;
                    CboPdfAComplianceMode.Enabled = false;
                    // Clearing the text loses a chosen mode. For example, pick A2, uncheck PDF/A
                    // and check it again, and the mode comes back as PdfA3, not A2.
                    CboPdfAComplianceMode.Text = string.Empty;
                }
            }
            catch (Exception ex)
            {
                //log trace
                TraceLog.LogException(ex);
            }
        }

        private void chkPdfACompliance_CheckedChanged(object sender, System.EventArgs e)
        {
            try
            {
                // Runs both on user clicks and on the Checked change made in the load handler.
                InitPdfACompliance();
            }
            catch (Exception ex)
            {
                //log trace
                TraceLog.LogException(ex);
            }
        }

        private void chkPdfEmbeddedFonts_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // Embedded and standard fonts exclude each other: turning one on turns the other
                // off. Turning a box off never touches the other, so both may end unchecked.
                if (chkPdfEmbeddedFonts.Checked && chkPdfStandardFonts.Checked)
                {
                    // Inside InitPdfACompliance, this line is what unchecks standard fonts when
                    // embedded fonts are forced on.
                    chkPdfStandardFonts.Checked = false;
                }
            }
            catch (Exception ex)
            {
                //log trace
                TraceLog.LogException(ex);
            }
        }

        private void chkPdfStandardFonts_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                // Mirror of the embedded-fonts rule. The change made here fires the other handler,
                // but its condition is then false, so the two handlers do not loop.
                if (chkPdfEmbeddedFonts.Checked && chkPdfStandardFonts.Checked)
                {
                    chkPdfEmbeddedFonts.Checked = false;
                }
            }
            catch (Exception ex)
            {
                //log trace
                TraceLog.LogException(ex);
            }
        }
        #endregion

        /// <summary>
        /// Releases the designer container and then lets the base form clean up.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            // With disposing false, as from a finalizer, only the base class runs and the
            // container is left alone.
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            // Base disposal runs in both cases, so the form's own handle and child controls are
            // released after the container.
            base.Dispose(disposing);
        }
        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.grpOptions = new System.Windows.Forms.GroupBox();
            this.chkPrintBackgroundPictures = new System.Windows.Forms.CheckBox();
            this.chkAlignToAppWindow = new System.Windows.Forms.CheckBox();
            this.BtnSave = new System.Windows.Forms.Button();
            this.BtnCancel = new System.Windows.Forms.Button();
            this.grpPdfExport = new System.Windows.Forms.GroupBox();
            this.LblPdfAComplianceModeText = new System.Windows.Forms.Label();
            this.CboPdfAComplianceMode = new System.Windows.Forms.ComboBox();
            this.chkPdfStandardFonts = new System.Windows.Forms.CheckBox();
            this.chkPdfEmbeddedFonts = new System.Windows.Forms.CheckBox();
            this.chkPdfACompliance = new System.Windows.Forms.CheckBox();
            this.lblPdfImageResolutionMax = new System.Windows.Forms.Label();
            this.lblPdfImageResolutionMin = new System.Windows.Forms.Label();
            this.lblPdfImageQualityMax = new System.Windows.Forms.Label();
            this.lblPdfImageQualityMin = new System.Windows.Forms.Label();
            this.lblPdfImageResolutionValue = new System.Windows.Forms.Label();
            this.lblPdfImageQualityValue = new System.Windows.Forms.Label();
            this.lblPdfImageResolution = new System.Windows.Forms.Label();
            this.tbPdfImageResolution = new System.Windows.Forms.TrackBar();
            this.lblPdfImageQuality = new System.Windows.Forms.Label();
            this.tbPdfImageQuality = new System.Windows.Forms.TrackBar();
            this.tcOptions = new System.Windows.Forms.TabControl();
            this.tpCommon = new System.Windows.Forms.TabPage();
            this.tpPdfExport = new System.Windows.Forms.TabPage();
            this.label1 = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.PbReportViewer)).BeginInit();
            this.grpOptions.SuspendLayout();
            this.grpPdfExport.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tbPdfImageResolution)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.tbPdfImageQuality)).BeginInit();
            this.tcOptions.SuspendLayout();
            this.tpCommon.SuspendLayout();
            this.tpPdfExport.SuspendLayout();
            this.SuspendLayout();
            // 
            // grpOptions
            // 
            this.grpOptions.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpOptions.Controls.Add(this.chkPrintBackgroundPictures);
            this.grpOptions.Controls.Add(this.chkAlignToAppWindow);
            this.grpOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.grpOptions.Location = new System.Drawing.Point(0, 0);
            this.grpOptions.Name = "grpOptions";
            this.grpOptions.Size = new System.Drawing.Size(550, 303);
            this.grpOptions.TabIndex = 8;
            this.grpOptions.TabStop = false;
            this.grpOptions.Enter += new System.EventHandler(grpOptions_Enter);
            // 
            // chkPrintBackgroundPictures
            // 
            this.chkPrintBackgroundPictures.AutoSize = true;
            this.chkPrintBackgroundPictures.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.chkPrintBackgroundPictures.Location = new System.Drawing.Point(17, 52);
            this.chkPrintBackgroundPictures.Name = "chkPrintBackgroundPictures";
            this.chkPrintBackgroundPictures.Size = new System.Drawing.Size(145, 17);
            this.chkPrintBackgroundPictures.TabIndex = 1;
            this.chkPrintBackgroundPictures.Text = "Hintergrundbilder drucken";
            this.chkPrintBackgroundPictures.UseVisualStyleBackColor = true;
            // 
            // chkAlignToAppWindow
            // 
            this.chkAlignToAppWindow.AutoSize = true;
            this.chkAlignToAppWindow.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.chkAlignToAppWindow.Location = new System.Drawing.Point(17, 29);
            this.chkAlignToAppWindow.Name = "chkAlignToAppWindow";
            this.chkAlignToAppWindow.Size = new System.Drawing.Size(274, 17);
            this.chkAlignToAppWindow.TabIndex = 0;
            this.chkAlignToAppWindow.Text = "Größe und Position an Anwendungsfenster anpassen";
            this.chkAlignToAppWindow.UseVisualStyleBackColor = true;
            // 
            // BtnSave
            // 
            this.BtnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.BtnSave.FlatAppearance.BorderColor = System.Drawing.Color.Black;
            this.BtnSave.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver;
            this.BtnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.BtnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnSave.Location = new System.Drawing.Point(460, 366);
            this.BtnSave.Name = "BtnSave";
            this.BtnSave.Size = new System.Drawing.Size(120, 27);
            this.BtnSave.TabIndex = 9;
            this.BtnSave.Text = "Speichern";
            this.BtnSave.UseVisualStyleBackColor = true;
            this.BtnSave.Click += new System.EventHandler(this.BtnSaveClick);
            // 
            // BtnCancel
            // 
            this.BtnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.BtnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.BtnCancel.FlatAppearance.BorderColor = System.Drawing.Color.Black;
            this.BtnCancel.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Silver;
            this.BtnCancel.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(((int)(((byte)(224)))), ((int)(((byte)(224)))), ((int)(((byte)(224)))));
            this.BtnCancel.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.BtnCancel.Location = new System.Drawing.Point(334, 366);
            this.BtnCancel.Name = "BtnCancel";
            this.BtnCancel.Size = new System.Drawing.Size(120, 27);
            this.BtnCancel.TabIndex = 10;
            this.BtnCancel.Text = "Abbrechen";
            this.BtnCancel.UseVisualStyleBackColor = true;
            this.BtnCancel.Click += new System.EventHandler(this.BtnCancelClick);
            // 
            // grpPdfExport
            // 
            this.grpPdfExport.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpPdfExport.Controls.Add(this.LblPdfAComplianceModeText);
            this.grpPdfExport.Controls.Add(this.CboPdfAComplianceMode);
            this.grpPdfExport.Controls.Add(this.chkPdfStandardFonts);
            this.grpPdfExport.Controls.Add(this.chkPdfEmbeddedFonts);
            this.grpPdfExport.Controls.Add(this.chkPdfACompliance);
            this.grpPdfExport.Controls.Add(this.lblPdfImageResolutionMax);
            this.grpPdfExport.Controls.Add(this.lblPdfImageResolutionMin);
            this.grpPdfExport.Controls.Add(this.lblPdfImageQualityMax);
            this.grpPdfExport.Controls.Add(this.lblPdfImageQualityMin);
            this.grpPdfExport.Controls.Add(this.lblPdfImageResolutionValue);
            this.grpPdfExport.Controls.Add(this.lblPdfImageQualityValue);
            this.grpPdfExport.Controls.Add(this.lblPdfImageResolution);
            this.grpPdfExport.Controls.Add(this.tbPdfImageResolution);
            this.grpPdfExport.Controls.Add(this.lblPdfImageQuality);
            this.grpPdfExport.Controls.Add(this.tbPdfImageQuality);
            this.grpPdfExport.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.grpPdfExport.Location = new System.Drawing.Point(0, 0);
            this.grpPdfExport.Name = "grpPdfExport";
            this.grpPdfExport.Size = new System.Drawing.Size(550, 284);
            this.grpPdfExport.TabIndex = 9;
            this.grpPdfExport.TabStop = false;
            this.grpPdfExport.Enter += new System.EventHandler(this.grpPdfExport_Enter);
            // 
            // LblPdfAComplianceModeText
            // 
            this.LblPdfAComplianceModeText.AutoSize = true;
            this.LblPdfAComplianceModeText.Location = new System.Drawing.Point(83, 199);
            this.LblPdfAComplianceModeText.Name = "LblPdfAComplianceModeText";
            this.LblPdfAComplianceModeText.Size = new System.Drawing.Size(147, 13);
            this.LblPdfAComplianceModeText.TabIndex = 15;
            this.LblPdfAComplianceModeText.Text = "LblPdfAComplianceModeText";
            // 
            // CboPdfAComplianceMode
            // 
            this.CboPdfAComplianceMode.FormattingEnabled = true;
            this.CboPdfAComplianceMode.Items.AddRange(new object[] {
            "",
            "A1",
            "A2",
            "A3"});
            this.CboPdfAComplianceMode.Location = new System.Drawing.Point(17, 196);
            this.CboPdfAComplianceMode.Name = "CboPdfAComplianceMode";
            this.CboPdfAComplianceMode.Size = new System.Drawing.Size(60, 21);
            this.CboPdfAComplianceMode.TabIndex = 14;
            // 
            // chkPdfStandardFonts
            // 
            this.chkPdfStandardFonts.AutoSize = true;
            this.chkPdfStandardFonts.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.chkPdfStandardFonts.Location = new System.Drawing.Point(272, 197);
            this.chkPdfStandardFonts.Name = "chkPdfStandardFonts";
            this.chkPdfStandardFonts.Size = new System.Drawing.Size(135, 17);
            this.chkPdfStandardFonts.TabIndex = 13;
            this.chkPdfStandardFonts.Text = "Standard-PDF-Schriften";
            this.chkPdfStandardFonts.UseVisualStyleBackColor = true;
            this.chkPdfStandardFonts.CheckedChanged += new System.EventHandler(this.chkPdfStandardFonts_CheckedChanged);
            // 
            // chkPdfEmbeddedFonts
            // 
            this.chkPdfEmbeddedFonts.AutoSize = true;
            this.chkPdfEmbeddedFonts.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.chkPdfEmbeddedFonts.Location = new System.Drawing.Point(272, 172);
            this.chkPdfEmbeddedFonts.Name = "chkPdfEmbeddedFonts";
            this.chkPdfEmbeddedFonts.Size = new System.Drawing.Size(128, 17);
            this.chkPdfEmbeddedFonts.TabIndex = 12;
            this.chkPdfEmbeddedFonts.Text = "Eingebettete Schriften";
            this.chkPdfEmbeddedFonts.UseVisualStyleBackColor = true;
            this.chkPdfEmbeddedFonts.CheckedChanged += new System.EventHandler(this.chkPdfEmbeddedFonts_CheckedChanged);
            // 
            // chkPdfACompliance
            // 
            this.chkPdfACompliance.AutoSize = true;
            this.chkPdfACompliance.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
            this.chkPdfACompliance.Location = new System.Drawing.Point(17, 172);
            this.chkPdfACompliance.Name = "chkPdfACompliance";
            this.chkPdfACompliance.Size = new System.Drawing.Size(91, 17);
            this.chkPdfACompliance.TabIndex = 10;
            this.chkPdfACompliance.Text = "PDF/A-Modus";
            this.chkPdfACompliance.UseVisualStyleBackColor = true;
            this.chkPdfACompliance.CheckedChanged += new System.EventHandler(this.chkPdfACompliance_CheckedChanged);
            // 
            // lblPdfImageResolutionMax
            // 
            this.lblPdfImageResolutionMax.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPdfImageResolutionMax.AutoSize = true;
            this.lblPdfImageResolutionMax.Location = new System.Drawing.Point(495, 143);
            this.lblPdfImageResolutionMax.Name = "lblPdfImageResolutionMax";
            this.lblPdfImageResolutionMax.Size = new System.Drawing.Size(31, 13);
            this.lblPdfImageResolutionMax.TabIndex = 9;
            this.lblPdfImageResolutionMax.Text = "1200";
            this.lblPdfImageResolutionMax.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblPdfImageResolutionMin
            // 
            this.lblPdfImageResolutionMin.AutoSize = true;
            this.lblPdfImageResolutionMin.Location = new System.Drawing.Point(25, 143);
            this.lblPdfImageResolutionMin.Name = "lblPdfImageResolutionMin";
            this.lblPdfImageResolutionMin.Size = new System.Drawing.Size(13, 13);
            this.lblPdfImageResolutionMin.TabIndex = 8;
            this.lblPdfImageResolutionMin.Text = "0";
            // 
            // lblPdfImageQualityMax
            // 
            this.lblPdfImageQualityMax.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPdfImageQualityMax.AutoSize = true;
            this.lblPdfImageQualityMax.Location = new System.Drawing.Point(513, 75);
            this.lblPdfImageQualityMax.Name = "lblPdfImageQualityMax";
            this.lblPdfImageQualityMax.Size = new System.Drawing.Size(13, 13);
            this.lblPdfImageQualityMax.TabIndex = 7;
            this.lblPdfImageQualityMax.Text = "1";
            this.lblPdfImageQualityMax.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblPdfImageQualityMin
            // 
            this.lblPdfImageQualityMin.AutoSize = true;
            this.lblPdfImageQualityMin.Location = new System.Drawing.Point(25, 75);
            this.lblPdfImageQualityMin.Name = "lblPdfImageQualityMin";
            this.lblPdfImageQualityMin.Size = new System.Drawing.Size(13, 13);
            this.lblPdfImageQualityMin.TabIndex = 6;
            this.lblPdfImageQualityMin.Text = "0";
            // 
            // lblPdfImageResolutionValue
            // 
            this.lblPdfImageResolutionValue.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPdfImageResolutionValue.AutoSize = true;
            this.lblPdfImageResolutionValue.Location = new System.Drawing.Point(269, 91);
            this.lblPdfImageResolutionValue.Name = "lblPdfImageResolutionValue";
            this.lblPdfImageResolutionValue.Size = new System.Drawing.Size(13, 13);
            this.lblPdfImageResolutionValue.TabIndex = 5;
            this.lblPdfImageResolutionValue.Text = "0";
            this.lblPdfImageResolutionValue.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblPdfImageQualityValue
            // 
            this.lblPdfImageQualityValue.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPdfImageQualityValue.AutoSize = true;
            this.lblPdfImageQualityValue.Location = new System.Drawing.Point(269, 27);
            this.lblPdfImageQualityValue.Name = "lblPdfImageQualityValue";
            this.lblPdfImageQualityValue.Size = new System.Drawing.Size(13, 13);
            this.lblPdfImageQualityValue.TabIndex = 4;
            this.lblPdfImageQualityValue.Text = "0";
            this.lblPdfImageQualityValue.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // lblPdfImageResolution
            // 
            this.lblPdfImageResolution.AutoSize = true;
            this.lblPdfImageResolution.Location = new System.Drawing.Point(14, 91);
            this.lblPdfImageResolution.Name = "lblPdfImageResolution";
            this.lblPdfImageResolution.Size = new System.Drawing.Size(112, 13);
            this.lblPdfImageResolution.TabIndex = 3;
            this.lblPdfImageResolution.Text = "lblPdfImageResolution";
            // 
            // tbPdfImageResolution
            // 
            this.tbPdfImageResolution.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tbPdfImageResolution.LargeChange = 10;
            this.tbPdfImageResolution.Location = new System.Drawing.Point(18, 111);
            this.tbPdfImageResolution.Maximum = 120;
            this.tbPdfImageResolution.Name = "tbPdfImageResolution";
            this.tbPdfImageResolution.Size = new System.Drawing.Size(508, 45);
            this.tbPdfImageResolution.SmallChange = 5;
            this.tbPdfImageResolution.TabIndex = 2;
            this.tbPdfImageResolution.TickFrequency = 10;
            this.tbPdfImageResolution.Scroll += new System.EventHandler(this.TbPdfImageResolutionScroll);
            // 
            // lblPdfImageQuality
            // 
            this.lblPdfImageQuality.AutoSize = true;
            this.lblPdfImageQuality.Location = new System.Drawing.Point(15, 27);
            this.lblPdfImageQuality.Name = "lblPdfImageQuality";
            this.lblPdfImageQuality.Size = new System.Drawing.Size(94, 13);
            this.lblPdfImageQuality.TabIndex = 1;
            this.lblPdfImageQuality.Text = "lblPdfImageQuality";
            // 
            // tbPdfImageQuality
            // 
            this.tbPdfImageQuality.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tbPdfImageQuality.LargeChange = 1;
            this.tbPdfImageQuality.Location = new System.Drawing.Point(17, 43);
            this.tbPdfImageQuality.Name = "tbPdfImageQuality";
            this.tbPdfImageQuality.Size = new System.Drawing.Size(515, 45);
            this.tbPdfImageQuality.TabIndex = 0;
            this.tbPdfImageQuality.Scroll += new System.EventHandler(this.TbPdfImageQualityScroll);
            // 
            // tcOptions
            // 
            this.tcOptions.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
            | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.tcOptions.Controls.Add(this.tpCommon);
            this.tcOptions.Controls.Add(this.tpPdfExport);
            this.tcOptions.Location = new System.Drawing.Point(20, 35);
            this.tcOptions.Name = "tcOptions";
            this.tcOptions.SelectedIndex = 0;
            this.tcOptions.Size = new System.Drawing.Size(560, 310);
            this.tcOptions.TabIndex = 11;
            // 
            // tpCommon
            // 
            this.tpCommon.BackColor = System.Drawing.Color.White;
            this.tpCommon.Controls.Add(this.grpOptions);
            this.tpCommon.Location = new System.Drawing.Point(4, 22);
            this.tpCommon.Name = "tpCommon";
            this.tpCommon.Padding = new System.Windows.Forms.Padding(3);
            this.tpCommon.Size = new System.Drawing.Size(552, 284);
            this.tpCommon.TabIndex = 0;
            this.tpCommon.Text = "Allgemein";
            // 
            // tpPdfExport
            // 
            this.tpPdfExport.BackColor = System.Drawing.Color.White;
            this.tpPdfExport.Controls.Add(this.grpPdfExport);
            this.tpPdfExport.Location = new System.Drawing.Point(4, 22);
            this.tpPdfExport.Name = "tpPdfExport";
            this.tpPdfExport.Padding = new System.Windows.Forms.Padding(3);
            this.tpPdfExport.Size = new System.Drawing.Size(552, 284);
            this.tpPdfExport.TabIndex = 1;
            this.tpPdfExport.Text = "PDF-Export";
            // 
            // label1
            // 
            this.label1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
            | System.Windows.Forms.AnchorStyles.Right)));
            this.label1.Location = new System.Drawing.Point(148, 35);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(444, 19);
            this.label1.TabIndex = 12;
            // 
            // VwOptionsForm
            // 
            this.AcceptButton = this.BtnSave;
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.White;
            this.CancelButton = this.BtnCancel;
            this.ClientSize = new System.Drawing.Size(600, 400);
            this.ControlBox = true;
            this.Controls.Add(this.label1);
            this.Controls.Add(this.tcOptions);
            this.Controls.Add(this.BtnCancel);
            this.Controls.Add(this.BtnSave);
            this.MaximumSize = new System.Drawing.Size(600, 600);
            this.MinimumSize = new System.Drawing.Size(600, 350);
            this.Name = "VwOptionsForm";
            this.ShowInTaskbar = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "VwOptionsForm";
            this.Load += new System.EventHandler(this.VwOptionsFormLoad);
            this.TextChanged += new System.EventHandler(this.VwOptionsFormTextChanged);
            this.Controls.SetChildIndex(this.PbReportViewer, 0);
            this.Controls.SetChildIndex(this.BtnSave, 0);
            this.Controls.SetChildIndex(this.BtnCancel, 0);
            this.Controls.SetChildIndex(this.tcOptions, 0);
            this.Controls.SetChildIndex(this.label1, 0);
            ((System.ComponentModel.ISupportInitialize)(this.PbReportViewer)).EndInit();
            this.grpOptions.ResumeLayout(false);
            this.grpOptions.PerformLayout();
            this.grpPdfExport.ResumeLayout(false);
            this.grpPdfExport.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.tbPdfImageResolution)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.tbPdfImageQuality)).EndInit();
            this.tcOptions.ResumeLayout(false);
            this.tpCommon.ResumeLayout(false);
            this.tpPdfExport.ResumeLayout(false);
            this.ResumeLayout(false);

        }

        #endregion
    }
}

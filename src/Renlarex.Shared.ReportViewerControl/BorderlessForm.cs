/*
 * A Windows Forms window with no native border, which paints its own white caption band, outline
 * and resize grip and uses picture boxes as its minimize, maximize and close buttons. The
 * constructor builds the controls and removes the system frame. On every paint, OnPaint lines the
 * buttons up against the current width. WndProc turns the top strip into a drag area and the
 * bottom-right square into a resize handle. Size changes keep the window reachable and swap the
 * maximize or restore image. Each handler logs its exceptions to TraceLog and does not rethrow
 * them.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using System.Windows.Forms.Integration;
using Renlarex.Core.Logging;
using Renlarex.Shared.ReportViewerControl.Properties;

namespace Renlarex.Shared.ReportViewerControl
{
    public class BorderlessForm : Form
    {
        #region Fields

        /// <summary>
        /// Used by both OnPaint and WndProc, so the drawn grip and the area that resizes the window
        /// stay the same square.
        /// </summary>
        private const int FixedGripSize = 15;
        /// <summary>
        /// Height of the painted white band, and also of the area that WndProc reports as caption
        /// for dragging.
        /// </summary>
        private const int FixedCaptionHeight = 25;
        private IContainer components;
        private HelpProvider hpHelpProvider;
        private Label LblTitle;
        public PictureBox PbReportViewer;
        private PictureBox PbClose;
        private PictureBox PbMaximize;
        private PictureBox PbMinimize;

        #endregion

        #region Constructors

        public BorderlessForm()
        {
            try
            {
                // Enables keyboard interop so this form can take input when it is opened from a
                // WPF application.
                WindowsFormsHost.EnableWindowsFormsInterop();
                InitializeComponent();

                Icon = Resources.OLAdmin;
                // InitializeComponent sets ControlBox to false, so the close button stays hidden
                // unless a caller turns ControlBox on; Load and OnPaint repeat this sync later.
                PbMaximize.Visible = MaximizeBox;
                PbMinimize.Visible = MinimizeBox;
                PbClose.Visible = ControlBox;
                // With the frame removed, dragging, resizing and the caption all depend on the
                // painting and hit-testing below.
                FormBorderStyle = FormBorderStyle.None;
                DoubleBuffered = true;
                // ResizeRedraw repaints the whole client area on resize, so the grip and border
                // follow the new edges.
                SetStyle(ControlStyles.ResizeRedraw, true);
                SizeChanged += OnSizeChanged;
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        #endregion

        #region Overriden Methods

        /// <summary>
        /// Besides drawing, this repositions the buttons on each paint. For a width of 921, close
        /// goes to x 897, maximize to 873 and minimize to 849.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            try
            {

                #region Setting safe sizes

                LblTitle.Left = 1;
                LblTitle.Width = Width - 5;
                // The label spans almost the full width, so it goes behind the buttons to keep
                // them clickable and visible.
                LblTitle.SendToBack();

                PbClose.Left = Width - 24;
                PbClose.Size = new Size(16, 16);

                PbMaximize.Left = PbClose.Left - 24;
                PbMaximize.Size = new Size(16, 16);

                PbMinimize.Left = PbMaximize.Left - 24;
                PbMinimize.Size = new Size(16, 16);

                PbMinimize.BringToFront();
                PbMaximize.BringToFront();
                PbClose.BringToFront();

                // These flags can change after construction, so visibility is re-read on every
                // paint.
                PbMaximize.Visible = MaximizeBox;
                PbMinimize.Visible = MinimizeBox;
                PbClose.Visible = ControlBox;

                #endregion

                Color borderColor = Color.FromArgb(255, 43, 86, 154);
                // This is the bottom-right square. For a 921×464 client area it starts at (906,
                // 449).
                var rectangle = new Rectangle(ClientSize.Width - FixedGripSize, ClientSize.Height - FixedGripSize, FixedGripSize, FixedGripSize);
                ControlPaint.DrawSizeGrip(e.Graphics, BackColor, rectangle);

                rectangle = new Rectangle(0, 0, ClientSize.Width, FixedCaptionHeight);
                e.Graphics.FillRectangle(Brushes.White, rectangle);
                // The border is drawn last, so it stays on top of the caption band.
                ControlPaint.DrawBorder(e.Graphics, new Rectangle(0, 0, ClientSize.Width, ClientSize.Height), borderColor, ButtonBorderStyle.Solid);
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        protected override void WndProc(ref Message m)
        {
            try
            {
                if (m.Msg == 0x84) // WM_NCHITTEST 
                {
                    // LParam holds the screen x in its low 16 bits and y in its high 16 bits. The
                    // cast to short keeps negative values for monitors left of or above the
                    // primary one.
                    var p = new Point(unchecked((short)m.LParam.ToInt64()), unchecked((short)(m.LParam.ToInt64() >> 16)));
                    p = PointToClient(p);

                    // Returning caption here lets the system move the window when the top strip is
                    // dragged.
                    if (p.Y < FixedCaptionHeight)
                    {
                        m.Result = new IntPtr(2); // Caption
                        return;
                    }

                    if (p.X >= ClientSize.Width - FixedGripSize && p.Y >= ClientSize.Height - FixedGripSize)
                    {
                        m.Result = new IntPtr(17); // bottom right - HTBOTTOMRIGHT 
                        return;
                    }
                }
                // Any other hit-test result, and every other message, gets the default handling.
                base.WndProc(ref m);
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        #endregion

        #region Methods

        /// <summary>
        /// Dispatches on the control Name, so these strings must match the names set in
        /// InitializeComponent.
        /// </summary>
        private void PbControlBoxClick(object sender, EventArgs e)
        {
            try
            {
                var pb = sender as PictureBox;
                if (pb == null)
                {
                    return;
                }

                switch (pb.Name)
                {
                    case "PbMinimize":
                        WindowState = FormWindowState.Minimized;
                        break;

                    case "PbMaximize":
                        // Toggling the state raises SizeChanged, and ResetSize then swaps the
                        // maximize or restore image.
                        WindowState = WindowState == FormWindowState.Maximized ? FormWindowState.Normal : FormWindowState.Maximized;
                        break;

                    case "PbClose":
                    // The title icon also closes the form, but only when ControlBox is true.
                    case "PbReportViewer":
                        if (ControlBox)
                        {
                            Close();
                        }

                        break;
                }
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        private void PbControlBoxMouseEnter(object sender, EventArgs e)
        {
            try
            {
                var pb = sender as PictureBox;
                if (pb == null)
                {
                    return;
                }

                pb.BackColor = Color.LightGray;
                // Refresh repaints right away, so the hover color shows without waiting for the
                // next paint.
                pb.Refresh();
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        private void PbControlBoxMouseLeave(object sender, EventArgs e)
        {
            try
            {
                var pb = sender as PictureBox;
                if (pb == null)
                {
                    return;
                }

                pb.BackColor = Color.Transparent;
                pb.Refresh();
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        /// <summary>
        /// Attached to the form and to each button's SizeChanged, so button resizes also run
        /// ResetSize.
        /// </summary>
        private void OnSizeChanged(object sender, EventArgs e)
        {
            try
            {
                ResetSize();
            }
            catch (Exception exception)
            {
                TraceLog.Logger.LogError(exception);
            }
        }

        private void ResetSize()
        {
            // Keeps the window from sitting above or left of the virtual screen, where it could not
            // be dragged back.
            if (Top < SystemInformation.VirtualScreen.Top)
            {
                Top = SystemInformation.VirtualScreen.Top + 5;
            }

            if (Left < SystemInformation.VirtualScreen.Left)
            {
                Left = SystemInformation.VirtualScreen.Left + 5;
            }

            // When the maximize button is hidden, only the position clamp above applies.
            if (!PbMaximize.Visible)
            {
                return;
            }

            // The button is hidden while its image and position change, then shown again. Its Left
            // follows the same 24-pixel step that OnPaint uses.
            PbMaximize.Visible = false;
            PbMaximize.Image = WindowState == FormWindowState.Maximized ? Resources.RestoreIcon : Resources.MaximizeIcon;
            PbMaximize.Left = PbClose.Left - 24;
            PbMaximize.Size = new Size(16, 16);
            PbMaximize.Visible = true;
        }

        private void OnTextChanged(object sender, EventArgs e)
        {
            // With no native caption, the window Text is shown only through this label.
            LblTitle.Text = Text;
        }

        private void BorderlessFormLoad(object sender, EventArgs e)
        {
            // Runs after the caller has set its properties, so this picks up MaximizeBox,
            // MinimizeBox and ControlBox values changed since construction.
            PbMaximize.Visible = MaximizeBox;
            PbMinimize.Visible = MinimizeBox;
            PbClose.Visible = ControlBox;
        }

        public void SetIcon(Icon icon)
        {
            Icon = icon;
        }

        public void SetTitleImage(Image image)
        {
            PbReportViewer.Image = image;
        }

        #endregion

        #region InitializeComponent overriden methods

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }

            base.Dispose(disposing);
        }

        /// <summary>
        /// Layout is suspended, and the picture boxes are wrapped in BeginInit and EndInit, so all
        /// properties are applied in one batch. The Icon set here is replaced by the constructor
        /// right after this call.
        /// </summary>
        private void InitializeComponent()
        {
            var resources = new ComponentResourceManager(typeof(BorderlessForm));
            hpHelpProvider = new HelpProvider();
            PbClose = new PictureBox();
            PbMaximize = new PictureBox();
            PbMinimize = new PictureBox();
            PbReportViewer = new PictureBox();
            LblTitle = new Label();
            ((ISupportInitialize)PbClose).BeginInit();
            ((ISupportInitialize)PbMaximize).BeginInit();
            ((ISupportInitialize)PbMinimize).BeginInit();
            ((ISupportInitialize)PbReportViewer).BeginInit();
            SuspendLayout();

            // 
            // PbClose
            // 
            PbClose.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            PbClose.BackColor = Color.Transparent;
            PbClose.Cursor = Cursors.Hand;
            PbClose.Image = Resources.CloseIcon;
            PbClose.Location = new Point(901, 3);
            PbClose.Name = "PbClose";
            PbClose.Size = new Size(16, 16);
            PbClose.TabIndex = 1;
            PbClose.TabStop = false;
            PbClose.SizeChanged += OnSizeChanged;
            PbClose.Click += PbControlBoxClick;
            PbClose.MouseEnter += PbControlBoxMouseEnter;
            PbClose.MouseLeave += PbControlBoxMouseLeave;

            // 
            // PbMaximize
            // 
            PbMaximize.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            PbMaximize.BackColor = Color.Transparent;
            PbMaximize.Cursor = Cursors.Hand;
            PbMaximize.Image = Resources.MaximizeIcon;
            PbMaximize.Location = new Point(879, 3);
            PbMaximize.Name = "PbMaximize";
            PbMaximize.Size = new Size(16, 16);
            PbMaximize.TabIndex = 2;
            PbMaximize.TabStop = false;
            PbMaximize.SizeChanged += OnSizeChanged;
            PbMaximize.Click += PbControlBoxClick;
            PbMaximize.MouseEnter += PbControlBoxMouseEnter;
            PbMaximize.MouseLeave += PbControlBoxMouseLeave;

            // 
            // PbMinimize
            // 
            PbMinimize.Anchor = AnchorStyles.Top | AnchorStyles.Right;
            PbMinimize.BackColor = Color.Transparent;
            PbMinimize.Cursor = Cursors.Hand;
            PbMinimize.Image = Resources.MinimizeIcon;
            PbMinimize.Location = new Point(857, 3);
            PbMinimize.Name = "PbMinimize";
            PbMinimize.Size = new Size(16, 16);
            PbMinimize.TabIndex = 3;
            PbMinimize.TabStop = false;
            PbMinimize.SizeChanged += OnSizeChanged;
            PbMinimize.Click += PbControlBoxClick;
            PbMinimize.MouseEnter += PbControlBoxMouseEnter;
            PbMinimize.MouseLeave += PbControlBoxMouseLeave;

            // 
            // PbReportViewer
            // 
            PbReportViewer.BackColor = Color.Transparent;
            PbReportViewer.Cursor = Cursors.Hand;
            PbReportViewer.Image = Resources.OLAdmin1;
            PbReportViewer.Location = new Point(5, 3);
            PbReportViewer.Name = "PbReportViewer";
            PbReportViewer.Size = new Size(16, 16);
            PbReportViewer.TabIndex = 5;
            PbReportViewer.TabStop = false;
            PbReportViewer.Click += PbControlBoxClick;
            
            // 
            // LblTitle
            // 
            LblTitle.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            LblTitle.Enabled = false;
            LblTitle.FlatStyle = FlatStyle.Flat;
            LblTitle.Location = new Point(1, 1);
            LblTitle.Name = "LblTitle";
            LblTitle.Size = new Size(917, 22);
            LblTitle.TabIndex = 7;
            LblTitle.Text = "Title";
            LblTitle.TextAlign = ContentAlignment.MiddleCenter;
            
            // 
            // BorderlessForm
            // 
            AutoScaleDimensions = new SizeF(6F, 13F);
            AutoScaleMode = AutoScaleMode.Font;
            BackColor = Color.White;
            ClientSize = new Size(921, 464);
            ControlBox = false;
            Controls.Add(PbReportViewer);
            Controls.Add(PbMinimize);
            Controls.Add(PbMaximize);
            Controls.Add(PbClose);
            Controls.Add(LblTitle);
            Icon = (Icon)resources.GetObject("$this.Icon");
            Name = "BorderlessForm";
            StartPosition = FormStartPosition.CenterScreen;
            Load += BorderlessFormLoad;
            TextChanged += OnTextChanged;
            ((ISupportInitialize)PbClose).EndInit();
            ((ISupportInitialize)PbMaximize).EndInit();
            ((ISupportInitialize)PbMinimize).EndInit();
            ((ISupportInitialize)PbReportViewer).EndInit();
            ResumeLayout(false);
        }

        #endregion
    }
}

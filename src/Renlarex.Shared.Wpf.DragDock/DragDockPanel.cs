/*
 * A panel that lives on a Canvas inside a DragDockPanelHost and can be dragged, minimized,
 * maximized, restored or grouped inside a DragDockMultiPanel. DraggingStart, DraggingMove and
 * DraggingEnd turn mouse gestures into DragStarted, DragMoved and DragFinished events. Minimize,
 * Maximize and Restore only raise events and leave the layout work to their listeners. SetSize and
 * SetPosition adjust the requested values, store them as fractions of the parent's width in
 * Position, and then either apply them at once or animate them, depending on parent.IsAnimated.
 * The header parts cached in OnApplyTemplate are shown or collapsed on every layout pass according
 * to the host's mode.
 */
using System;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;
using System.Windows.Input;
using System.Windows.Media.Imaging;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class DragDockPanel : AnimatedHeaderedContentControl, INotifyPropertyChanged
    {
        #region Public fields

        /// <summary>
        /// Subtracted from the enclosing multi-panel's height in LayoutHeight, so a panel in a
        /// multi-panel 350 high reports a layout height of 300.
        /// </summary>
        public const int MultiPanel_Offset_Height = 50;
        /// <summary>
        /// Subtracted from the enclosing multi-panel's width in LayoutWidth, so a multi-panel 410
        /// wide gives a layout width of 400.
        /// </summary>
        public const int MultiPanel_Offset_Width = 10;

        /// <summary>
        /// Registered without metadata, so it defaults to false. In SetSize a master panel's width
        /// is capped at the host's width, and in OnApplyTemplate a master's header is not passed to
        /// DragDropHelper.
        /// </summary>
        public static readonly DependencyProperty IsMasterProperty =
            DependencyProperty.Register("IsMaster", typeof(bool), typeof(DragDockPanel));

        public static readonly DependencyProperty IsInMultiPanelProperty =
            DependencyProperty.Register("IsInMultiPanel", typeof(bool), typeof(DragDockPanel));

        public static readonly DependencyProperty TitleProperty =
            DependencyProperty.Register("Title", typeof(string), typeof(DragDockPanel));

        public static readonly DependencyProperty HasErrorProperty =
            DependencyProperty.Register("HasError", typeof(bool), typeof(DragDockPanel));

        public static readonly DependencyProperty ScrollerVisibleProperty =
            DependencyProperty.Register("ScrollerVisible", typeof(bool), typeof(DragDockPanel));

        public static readonly DependencyProperty IconProperty =
            DependencyProperty.Register("Icon", typeof(BitmapImage), typeof(DragDockPanel));

        public static readonly DependencyProperty OverlayIconProperty =
            DependencyProperty.Register("OverlayIcon", typeof(BitmapImage), typeof(DragDockPanel));

        #endregion Public fields

        #region Private fields

        /// <summary>
        /// Starts true, so a new panel counts as hidden until IsHidden is set. Writing the field
        /// directly does not raise HiddenChanged.
        /// </summary>
        private bool _isHidden = true;
        /// <summary>
        /// Read by DraggingEnd; while it is false a drop is ignored. DoubleClick sets it to false,
        /// and within this class only the DraggingEnabled setter changes it back.
        /// </summary>
        private bool draggingEnabled = true;
        public DragDockMultiPanel formerPanel;
        public bool IgnoreForRowStack;
        /// <summary>
        /// Read by LayoutHeight while the panel is minimized, so the layout uses the height from
        /// before minimizing rather than the collapsed Height.
        /// </summary>
        public double HeightToRestoreFromMinimizedState;
        public bool Hooked;
        private DragDockPanelHost host;

        /// <summary>
        /// This field changes between true/false when a drop is performed.
        /// When the drop is complete changes to false.
        /// In Canvas_Drop_Event() the field is correctly measured. If it's true
        /// the method do noting else continues with the work.
        /// That solve concurrency problems and don't let to execute more then
        /// one Drop at the same time.
        /// </summary>
        public bool DropPerforming;
        /// <summary>
        /// Set by DraggingStart and cleared by StopDragging, by DoubleClick and by a completed
        /// DraggingEnd. DraggingMove raises DragMoved only while it is true.
        /// </summary>
        internal bool dragging;
        private bool isMaximized;
        private bool isMinimized;
        /// <summary>
        /// Taken from Top at the first DraggingStart of a drag, or from DesiredTop by
        /// SaveHeightAndTop. SetPosition uses it when it is given a top of -1.
        /// </summary>
        private double restoreTop;
        /// <summary>
        /// This field guarantee that in RowStackPanel on drop the panel's Y in maintained
        /// unless it was changed (user drag it a new position)
        /// </summary>
        private double desiredTop;
        /// <summary>
        /// The size last requested through SetSize, which can differ from Width and Height while an
        /// animation runs. SaveHeightAndTop overwrites it with the current Width and Height.
        /// </summary>
        public Size TargetSize = new Size(0, 0);
        /// <summary>
        /// Stores width and left as fractions of the parent's width. SetSize writes the width
        /// fraction and SetPosition writes the left fraction.
        /// </summary>
        public PositionStorage Position = new PositionStorage();

        #endregion Private fields

        #region Public properties

        /// <summary>
        /// As property true tells panel is hidden. Setting true/false raises
        /// HiddenChanged() event that notify listeners of panel state change.
        /// </summary>
        public new bool IsHidden
        {
            get
            {
                return _isHidden;
            }
            set
            {
                // The event is raised on every assignment, even when the value is unchanged.
                _isHidden = value;
                this.UpdateHiddenEvents();
            }
        }

        public bool IsMaster
        {
            get
            {
                return (bool)GetValue(IsMasterProperty);
            }
            set
            {
                SetValue(IsMasterProperty, value);
            }
        }

        public bool IsInMultiPanel
        {
            get
            {
                return (bool)GetValue(IsInMultiPanelProperty);
            }
            set
            {
                SetValue(IsInMultiPanelProperty, value);
            }
        }

        /// <summary>
        /// Stored as Grid attached properties on the panel itself, so they only affect layout when
        /// the parent is a Grid.
        /// </summary>
        public int Row
        {
            get { return Grid.GetRow(this); }
            set { Grid.SetRow(this, value); }
        }

        public int Column
        {
            get { return Grid.GetColumn(this); }
            set { Grid.SetColumn(this, value); }
        }

        /// <summary>
        /// Describes page which panel belongs to. Panel allready on screen
        /// will have no changes but new one and movings will be assigned to that page.
        /// </summary>
        public Int16 Page { get; set; }

        public Guid ID { get; set; }

        public DragDockMultiPanel MultiPanel { get; set; }

        public SizeSettingValues SizeSetting { get; set; }

        public string Title
        {
            get
            {
                return (string)GetValue(TitleProperty);
            }
            set
            {
                SetValue(TitleProperty, value);
            }
        }

        /// <summary>
        /// use for impection, if panel contend control has invalid data.
        /// </summary>
        public bool HasError
        {
            get
            {
                return (bool)GetValue(HasErrorProperty);
            }
            set
            {
                SetValue(HasErrorProperty, value);
            }
        }

        public bool ScrollerVisible
        {
            get
            {
                return (bool)GetValue(ScrollerVisibleProperty);
            }
            set
            {
                SetValue(ScrollerVisibleProperty, value);
            }
        }

        /// <summary>
        /// Panel's dedicated small image. ModuleImage needs to be set once before its eligible for display.
        /// </summary>
        public BitmapImage Icon
        {
            get
            {
                return (BitmapImage)GetValue(IconProperty);
            }
            set
            {
                SetValue(IconProperty, value);
            }
        }

        public BitmapImage OverlayIcon
        {
            get
            {
                return (BitmapImage)GetValue(OverlayIconProperty);
            }
            set
            {
                SetValue(OverlayIconProperty, value);
            }
        }

        public DragDockPanelHost Host
        {
            get
            {
                return this.host;
            }
            set
            {
                this.host = value;
            }
        }

        /// <summary>
        /// The width of the layout (could defer from current width of the panel when animated)
        /// </summary>
        /// <remarks>
        /// This method should return always the actual layout size, in comparison to "Width" Property
        /// which could be changed for animation applications.
        /// </remarks>
        public double LayoutWidth
        {
            get
            {
                double layoutWidth = 0;
                // Inside a multi-panel the panel's own Width is ignored and the container's width
                // minus the offset is used. MultiPanel is dereferenced here, so it must be set
                // whenever IsInMultiPanel is true.
                if (IsInMultiPanel)
                {
                    layoutWidth = MultiPanel.Width - MultiPanel_Offset_Width;
                }
                else
                {
                    layoutWidth = this.Width;
                }

                return layoutWidth;
            }
        }

        /// <summary>
        /// The height of the layout (could defer from current width of the panel when animated)
        /// </summary>
        /// <remarks>
        /// This method should return always the actual layout size, in comparison to "Width" Property
        /// which could be changed for animation applications.
        /// </remarks>
        public double LayoutHeight
        {

            get
            {
                double layoutHeight = 0;
                if (this.IsInMultiPanel)
                {
                    // A minimized multi-panel has a collapsed Height, so its saved restore height
                    // is used instead; for example, a restore height of 450 gives a layout height
                    // of 400.
                    if(this.MultiPanel.IsMinimized == false)
                        layoutHeight = MultiPanel.Height - MultiPanel_Offset_Height;
                    else
                        layoutHeight = this.MultiPanel.HeightToRestoreFromMinimizedState - MultiPanel_Offset_Height;

                }
                else
                {
                    // A standalone minimized panel reports its saved restore height, so layout
                    // code still sees the full size.
                    if (this.IsMinimized)
                        layoutHeight = this.HeightToRestoreFromMinimizedState;
                    else
                        layoutHeight = this.Height;
                }

                return layoutHeight;
            }
        }

        public double RestoreTop
        {
            get
            {
                return restoreTop;
            }
            set
            {
                this.restoreTop = value;
            }
        }

        /// <summary>
        /// This property guarantee that in RowStackPanel on drop the panel's Y in maintained
        /// unless it was changed (user drag it a new position)
        /// </summary>
        /// <remarks>Actually user can't change it yet..but only Host can by calling SetPosition</remarks>
        public double DesiredTop
        {
            get
            {
                return desiredTop;
            }
            set
            {
                this.desiredTop = value;
            }
        }

        #endregion Public properties

        #region Events

        public event HiddenChangedEventHander HiddenChanged;

        public event DragEventHander DragStarted;

        public event DragEventHander DragMoved;

        public event DragEventHander DragFinished;

        public event EventHandler Maximized;

        public event EventHandler Minimized;

        public event EventHandler Restored;

        #endregion Events

        #region Constructors

        public DragDockPanel(Guid myID)
        {
            // Makes the theme style keyed to DragDockPanel supply the template whose named parts
            // OnApplyTemplate looks up.
            this.DefaultStyleKey = typeof(DragDockPanel);
            this.SizeSetting = new SizeSettingValues();
            this.ID = myID;
            // LayoutUpdated fires after each layout pass, so the header buttons follow changes to
            // host.Mode without a separate notification.
            this.LayoutUpdated += DragDockPanel_LayoutUpdated;
        }

        private void DragDockPanel_LayoutUpdated(object sender, EventArgs e)
        {
            if (this.host != null)
            {
                // The close, maximize and minimize buttons and the separator are visible only in
                // HostMode.Normal and collapsed in every other mode. Before a host is assigned,
                // nothing is changed.
                this.ToggleCloseButton(this.host.Mode == HostMode.Normal);
                this.ToggleMaximizeButton(this.host.Mode == HostMode.Normal);
                this.ToggleMinimizeButton(this.host.Mode == HostMode.Normal);
                this.ToggleSeparator(this.host.Mode == HostMode.Normal);
            }
        }

        #endregion Constructors

        #region Public methods

        public bool DraggingEnabled
        {
            get
            {
                return this.draggingEnabled;
            }
            set
            {
                this.draggingEnabled = value;
            }
        }

        public bool IsMaximized
        {
            get
            {
                return this.isMaximized;
            }
            set
            {
                this.isMaximized = value;

                // Keeps the template's toggle in step with the field, and also replaces an
                // indeterminate (null) IsChecked. Before the template exists GetTemplateChild
                // returns null, and only the field changes.
                ToggleButton maximizeButton = this.GetTemplateChild("PART_MaximizeToggle") as ToggleButton;
                if (maximizeButton != null && (maximizeButton.IsChecked != value ||
                    maximizeButton.IsChecked == null))
                {
                    maximizeButton.IsChecked = value;
                }
            }
        }

        public bool IsMinimized
        {
            get
            {
                return this.isMinimized;
            }
            set
            {
                this.isMinimized = value;

                ToggleButton minimizeButton = this.GetTemplateChild("PART_MinimizeToggle") as ToggleButton;
                if(minimizeButton == null)
                {
                    // When the part is not found yet, a forced layout pass gives the template a
                    // chance to be applied, so the toggle can still be synchronized when
                    // IsMinimized is set early.
                    this.UpdateLayout();
                    minimizeButton = this.GetTemplateChild("PART_MinimizeToggle") as ToggleButton;
                }

                if (minimizeButton != null)
                {
                    if(this.isMinimized != minimizeButton.IsChecked ||
                    minimizeButton.IsChecked == null)
                    {
                        minimizeButton.IsChecked = this.isMinimized;
                    }
                }
            }
        }

        public void StopDragging()
        {
            this.dragging = false;
        }

        public void ToggleCloseButton(bool visible)
        {
            // The part fields stay null until OnApplyTemplate has found them, and LayoutUpdated
            // can call these methods before that, so a missing part is skipped silently.
            if (this._closeButton == null)
                return;

            this._closeButton.Visibility = visible ? Visibility.Visible : Visibility.Collapsed;
        }

        public void ToggleMaximizeButton(bool visible)
        {
            if (this._maximizeButton == null)
                return;

            this._maximizeButton.Visibility = visible ? Visibility.Visible : Visibility.Collapsed;
        }

        public void ToggleMinimizeButton(bool visible)
        {
            if (this._minimizeButton == null)
                return;

            this._minimizeButton.Visibility = visible ? Visibility.Visible : Visibility.Collapsed;
        }

        public void ToggleSeparator(bool visible)
        {
            if (this._separator == null)
                return;

            this._separator.Visibility = visible ? Visibility.Visible : Visibility.Collapsed;
        }

        FrameworkElement _closeButton;
        FrameworkElement _maximizeButton;
        FrameworkElement _minimizeButton;
        FrameworkElement _separator;

        public override void OnApplyTemplate()
        {
            base.OnApplyTemplate();

            // If the template has no element named "Symbolleiste", the method returns before
            // caching any parts, so the Toggle methods then do nothing and no header is
            // registered.
            FrameworkElement header = this.GetTemplateChild("Symbolleiste") as FrameworkElement;
            if (header == null)
            {
                return;
            }

            this._closeButton       = this.GetTemplateChild("PART_GripClose") as FrameworkElement;
            this._maximizeButton    = this.GetTemplateChild("PART_MaximizeToggle") as FrameworkElement;
            this._minimizeButton    = this.GetTemplateChild("PART_MinimizeToggle") as FrameworkElement;
            this._separator         = this.GetTemplateChild("PART_Separator1") as FrameworkElement;

            // Only non-master panels pass their header to DragDropHelper.RegisterDragControl, so
            // IsMaster must be set before the template is applied for this choice to take effect.
            if (this.IsMaster == false)
            {
                DragDropHelper.RegisterDragControl(header, true);
            }
         
        }

        /// <summary>
        /// Minimize, Maximize and Restore only notify listeners; they change neither IsMinimized
        /// nor IsMaximized nor any size, and with no subscribers they do nothing.
        /// </summary>
        public void Minimize()
        {
            if (this.Minimized != null)
                this.Minimized(this, new EventArgs());
        }

        public void Maximize()
        {
            if (this.Maximized != null)
                this.Maximized(this, new EventArgs());
        }

        public void Restore()
        {
            if (this.Restored != null)
                this.Restored(this, new EventArgs());
        }

        /// <summary>
        /// Capturing the mouse on the sender lets the following moves and the release reach it even
        /// when the pointer leaves its bounds. Mouse.Capture(null) in DraggingEnd releases it.
        /// </summary>
        public void DraggingStart(object sender, MouseEventArgs e)
        {
            ((FrameworkElement)sender).CaptureMouse();

            // RestoreTop is recorded only when no drag is already running, so repeated start calls
            // keep the top from before the drag.
            if (!this.dragging)
                this.RestoreTop = this.Top;

            this.dragging = true;
            // Clearing this lets the next DraggingEnd pass its guard.
            this.DropPerforming = false;
            if (this.DragStarted != null)
            {
                // No coordinates are known at the start, so the event carries 0, 0.
                this.DragStarted(this, new DragEventArgs(0, 0));
            }
        }

        public void DoubleClick()
        {
            // Turns dragging off so the same gesture cannot finish as a drop, then toggles: a
            // maximized panel raises Restored, any other raises Maximized.
            this.DraggingEnabled = false;
            this.dragging = false;

            if (this.IsMaximized)
            {
                this.Restore();
            }
            else
            {
                this.Maximize();
            }
        }

        public void DraggingEnd(object sender, double x, double y)
        {
            // While an earlier DraggingEnd is still running its DragFinished handlers, a nested
            // call returns at once, so only one drop is processed at a time.
            if (this.DropPerforming)
                return;
            

            if (this.DraggingEnabled)
            {
                this.DropPerforming = true;

                // Releases the capture taken in DraggingStart.
                Mouse.Capture(null);
                Mouse.GetPosition(this.Parent as UIElement);

                if (this.DragFinished != null)
                {
                    this.DragFinished(this, new DragEventArgs(x, y));
                }

                // Both flags are cleared only after the handlers return; if a handler throws,
                // DropPerforming stays true and later DraggingEnd calls return early.
                this.dragging = false;
                this.DropPerforming = false;
            }
        }

        public void DraggingMove(object sender, double x, double y)
        {
            // Moves reported outside a drag, or with no subscribers, are ignored.
            if (this.dragging && this.DragMoved != null)
            {
                this.DragMoved(this, new DragEventArgs(x, y));
            }
        }

        /// <summary>
        /// Top and Left are the Canvas attached properties; they are NaN until they are set, and
        /// SetPosition replaces NaN with 0 before animating.
        /// </summary>
        public double Top
        {
            get { return Canvas.GetTop(this); }
            set { Canvas.SetTop(this, value); }
        }

        public double Left
        {
            get { return Canvas.GetLeft(this); }
            set { Canvas.SetLeft(this, value); }
        }

        public bool UseColumnNb
        {
            get;
            set;
        }

        public bool UseWidth
        {
            get;
            set;
        }

        public void SetSize(double width, double height, DragDockPanelHost parent)
        {
            if (this.Host != null)
            {
                // Caps the width: a master panel at the host's width, any other panel at the
                // master panel's width. For example, a request for 1000 with a master 800 wide
                // becomes 800.
                if (this.IsMaster && width > this.Host.Width)
                    width = this.Host.Width;
                else if (this.Host.MasterPanel != null && !this.IsMaster && width > this.Host.MasterPanel.Width)
                    width = this.Host.MasterPanel.Width;
            }

            // A width of 0 means the current Width is kept.
            if (width == 0)
            {
                width = this.Width;
            }

            // A width or height of zero or less ends the call with nothing changed.
            if (width <= 0 || height <= 0)
                return;

            DragDockMultiPanel multiPanel = this as DragDockMultiPanel;

            if (height == -1)
                height = this.TargetSize.Height;

            // The width is stored as a fraction of the parent and capped at 1; for example, 300 in
            // a parent 1200 wide gives 0.25.
            this.Position.WidthPercentage = width / parent.Width;

            if(this.Position.WidthPercentage > 1)
                this.Position.WidthPercentage = 1;
            this.TargetSize = new Size(width, height);

            // Without animation the size is applied at once. With animation, a NaN Width or Height
            // is first replaced by MinWidth or MinHeight so the animation has a numeric start
            // value.
            if (!parent.IsAnimated)
            {
                this.Width = width;
                this.Height = height;
            }
            else
            {
                //Display bug: during the initialization, the system don't set the size to MinWidth.
                if (double.IsNaN(this.Width)) this.Width = this.MinWidth;

                if (double.IsNaN(this.Height)) this.Height = this.MinHeight;

                this.AnimateSize(width, height);
            }

            // For a multi-panel, the explicit sizes of its child panels are cleared to NaN so they
            // size to the container instead.
            if (multiPanel != null)
            {
                foreach (DragDockPanel panel in multiPanel.Panels)
                {
                    panel.Height = double.NaN;
                    panel.Width = double.NaN;
                }
            }
        }

        public void SetPosition(double top, double left, DragDockPanelHost parent)
        {
            // A top of -1 moves the panel back to RestoreTop, the top saved at drag start or by
            // SaveHeightAndTop.
            if (top == -1)
            {
                top = this.RestoreTop;
            }

            // DesiredTop is stored before the left check, so it is recorded even when a negative
            // left ends the call.
            DesiredTop = top;

            if (left < 0)
            {
                return;
            }

            // For example, a left of 600 in a parent 1200 wide gives 0.5.
            this.Position.LeftPercentage = left / parent.Width;

            if (!parent.IsAnimated)
            {
                this.Top = top;
                this.Left = left;
            }
            else
            {
                if (double.IsNaN(this.Top))
                {
                    this.Top = 0;
                }

                if (double.IsNaN(this.Left))
                {
                    this.Left = 0;
                }

                this.AnimatePosition(left, top);
            }
        }

        public void SaveHeightAndTop()
        {
            // Makes DesiredTop the restore point and saves the current Width and Height as
            // TargetSize, for later use by SetPosition with a top of -1.
            this.RestoreTop = this.DesiredTop;
            this.TargetSize = new Size(this.Width, this.Height);

        }

        public void UpdateHiddenEvents()
        {
            if (this.HiddenChanged != null)
            {
                // The arguments carry the current IsHidden value, so listeners can read the new
                // state.
                this.HiddenChanged(this, new HiddenEventArgs(this.IsHidden));
            }
        }

        #endregion Public methods

        #region INotifyPropertyChanged-Implementierung

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raises PropertyChanged with the given name; with no subscribers nothing happens.
        /// </summary>
        public void NotifyPropertyChanged(string strPropertyName)
        {
            if (this.PropertyChanged != null)
            {
                PropertyChanged(this, new PropertyChangedEventArgs(strPropertyName));
            }
        }

        #endregion INotifyPropertyChanged-Implementierung
    }
}

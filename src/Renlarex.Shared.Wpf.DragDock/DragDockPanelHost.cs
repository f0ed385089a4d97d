using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Input;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// One page of drag-dock panels. The panels stand in columns (DragDockPanel.Column) and, within
    /// a column, in rows (DragDockPanel.Row); a master panel spans the full width above them. Panels
    /// can be dragged to another place, resized with the adorner grips, minimized, maximized and
    /// closed. Every step is reported to the view through OnHostChange.
    /// </summary>
    public class DragDockPanelHost : Canvas
    {
        #region Constants

        /// <summary>
        /// Space between the host's edge and the panels, left and right.
        /// </summary>
        private const double HostMargin = 10;

        /// <summary>
        /// Gap between two panels of a column.
        /// </summary>
        private const double PanelSpacing = 6;

        /// <summary>
        /// Height of a minimized panel: its header only.
        /// </summary>
        private const double MinimizedHeight = 30;

        /// <summary>
        /// Width of a vertical scroll bar, taken from the width while it is shown.
        /// </summary>
        private const double ScrollBarWidth = 20;

        /// <summary>
        /// Share of a column's width at each edge where a drop opens a new column.
        /// </summary>
        private const double NewColumnEdge = 0.15;

        #endregion

        #region Fields

        private readonly ColumnStack _colStack = new ColumnStack();
        private readonly Dictionary<DragDockPanel, PanelHeightAdorner> _heightAdorners = new Dictionary<DragDockPanel, PanelHeightAdorner>();
        private PanelWidthAdorner _widthAdorner;
        private bool _adornersHidden;
        private bool _isAnimated = true;
        private bool _isBatch;
        private bool _isMaximized;
        private bool _hasScrollBar;
        private double _scrollBarSize;
        private double _contentHeight;
        private DragDockPanel _draggingPanel;
        private Inserter _inserter;

        /// <summary>
        /// The maximized panel, or null.
        /// </summary>
        public DragDockPanel maximizedPanel;

        #endregion

        public DragDockPanelHost()
        {
            Mode = HostMode.Normal;
            ClipToBounds = true;

            CommandBindings.Add(new CommandBinding(Commands.MaximizeCmd, OnMaximizeCommand, (s, e) => e.CanExecute = Query(EventTyp.CanMaximize, GetPanel(e.OriginalSource))));
            CommandBindings.Add(new CommandBinding(Commands.MinimizeCmd, OnMinimizeCommand, (s, e) => e.CanExecute = Query(EventTyp.CanMinimize, GetPanel(e.OriginalSource))));
            CommandBindings.Add(new CommandBinding(Commands.CloseCmd, (s, e) => ClosePanel(GetPanel(e.OriginalSource)), (s, e) => e.CanExecute = Query(EventTyp.CanClose, GetPanel(e.OriginalSource))));
            CommandBindings.Add(new CommandBinding(Commands.RefreshCmd, (s, e) => Raise(EventTyp.Refresh, GetContentPanel(e.OriginalSource))));
            CommandBindings.Add(new CommandBinding(Commands.PropertiesCmd, (s, e) => Raise(EventTyp.Properties, GetContentPanel(e.OriginalSource)), (s, e) => e.CanExecute = Query(EventTyp.CanEditProperties, GetContentPanel(e.OriginalSource))));
            CommandBindings.Add(new CommandBinding(Commands.SwitchCmd, (s, e) => Raise(EventTyp.SwitchView, GetContentPanel(e.OriginalSource)), (s, e) => e.CanExecute = Query(EventTyp.CanSwitchView, GetContentPanel(e.OriginalSource))));
            CommandBindings.Add(new CommandBinding(Commands.ShowSelectionDialog, (s, e) => Raise(EventTyp.PreViewList, GetContentPanel(e.OriginalSource)), (s, e) => e.CanExecute = Query(EventTyp.HasSelectionDialog, GetContentPanel(e.OriginalSource))));
        }

        #region Events

        /// <summary>
        /// Reports every change and asks the view the Can* questions (HostEventArgs.Result).
        /// </summary>
        public event HostChange OnHostChange;

        #endregion

        #region Properties

        /// <summary>
        /// One-based number of the page (tab) this host shows.
        /// </summary>
        public int PageID { get; set; }

        public HostMode Mode { get; set; }

        /// <summary>
        /// Columns of the layout, each a RowStack of its panels by row.
        /// </summary>
        public ColumnStack ColStack
        {
            get { return _colStack; }
        }

        /// <summary>
        /// Panels move and resize with animations while this is true.
        /// </summary>
        public bool IsAnimated
        {
            get { return _isAnimated; }
            set { _isAnimated = value; }
        }

        /// <summary>
        /// While true, adding panels does not lay out the page; setting it back to false lays
        /// it out once and announces every panel (ShowAllPanels).
        /// </summary>
        public bool IsBatch
        {
            get { return _isBatch; }
            set
            {
                bool ended = _isBatch && !value;
                _isBatch = value;
                if (ended)
                {
                    ArrangePanels();
                    foreach (DragDockPanel panel in Panels.ToList())
                        Raise(EventTyp.ShowAllPanels, panel);
                }
            }
        }

        /// <summary>
        /// True while one panel fills the page. Setting false restores that panel.
        /// </summary>
        public bool IsMaximized
        {
            get { return _isMaximized; }
            set
            {
                if (!value && maximizedPanel != null)
                    maximizedPanel.Restore();
                _isMaximized = value;
            }
        }

        /// <summary>
        /// Set while a dragged panel is moved to another page, so its removal is no emptying of
        /// this page.
        /// </summary>
        public bool DragDropOnOtherPage { get; set; }

        /// <summary>
        /// Set by the page container when its vertical scroll bar shows or hides; the panels
        /// then get narrower or wider.
        /// </summary>
        public bool HasScrollBar
        {
            get { return _hasScrollBar; }
            set
            {
                if (_hasScrollBar == value)
                    return;
                _hasScrollBar = value;
                SetScrollBarSizeChange(value);
            }
        }

        /// <summary>
        /// The panel marked IsMaster, or null.
        /// </summary>
        public DragDockPanel MasterPanel
        {
            get { return Panels.FirstOrDefault(p => p.IsMaster); }
        }

        /// <summary>
        /// Height taken by the master panel above the columns (0 without master).
        /// </summary>
        public double MasterOffSet { get; private set; }

        private IEnumerable<DragDockPanel> Panels
        {
            get { return Children.OfType<DragDockPanel>(); }
        }

        private double LayoutWidth
        {
            get
            {
                double width = double.IsNaN(Width) ? ActualWidth : Width;
                return Math.Max(0, width - 2 * HostMargin - _scrollBarSize);
            }
        }

        #endregion

        #region Adding and removing panels

        /// <summary>
        /// Adds a panel at its Column and Row. A panel without size gets its default height.
        /// </summary>
        public void AddPanel(DragDockPanel panel)
        {
            if (panel == null || Children.Contains(panel))
                return;

            Attach(panel);
            Children.Add(panel);

            if (panel.TargetSize.Height <= 0 || double.IsNaN(panel.TargetSize.Height))
                panel.TargetSize = new Size(panel.TargetSize.Width, panel.SizeSetting.DefaultHeight);

            Raise(EventTyp.PanelAdd, panel);
            ArrangePanels();
            Raise(EventTyp.CompleteChanged, panel);
        }

        /// <summary>
        /// Adds a panel as a new column at the given index; the columns from there move right.
        /// </summary>
        public void InsertPanel(DragDockPanel panel, int column)
        {
            if (panel == null)
                return;

            foreach (DragDockPanel other in Panels.Where(p => !p.IsMaster && p.Column >= column))
                other.Column++;

            panel.Column = column;
            panel.Row = 0;
            AddPanel(panel);
        }

        /// <summary>
        /// Puts a panel into a multi panel of this host as a new tab.
        /// </summary>
        public void AddPanel2MultiPanel(DragDockMultiPanel multiPanel, DragDockPanel panel)
        {
            if (multiPanel == null || panel == null)
                return;

            Attach(panel);
            multiPanel.AttachPanel(panel);
            Raise(EventTyp.PanelAdd, panel);
        }

        /// <summary>
        /// Takes a panel that was dragged out of a multi panel into the host at the pointer, so
        /// the drag can go on with it.
        /// </summary>
        public void AddPanelFromMultiPanel(DragDockPanel panel, Point position)
        {
            if (panel == null)
                return;

            Attach(panel);
            if (!Children.Contains(panel))
                Children.Add(panel);

            panel.IgnoreForRowStack = true;
            panel.Width = panel.TargetSize.Width > 0 ? panel.TargetSize.Width : panel.MinWidth;
            panel.Height = panel.TargetSize.Height > 0 ? panel.TargetSize.Height : panel.SizeSetting.DefaultHeight;
            panel.Left = position.X;
            panel.Top = position.Y;
            Panel.SetZIndex(panel, 1000);
            Raise(EventTyp.PanelAdd, panel);
        }

        /// <summary>
        /// Removes a panel and lays out the rest; reports PanelRemove, and HostSwitchEmpty when
        /// the page is empty then.
        /// </summary>
        public void RemovePanel(DragDockPanel panel)
        {
            if (!RemoveFromHost(panel))
                return;

            Raise(EventTyp.PanelRemove, panel);
            ArrangePanels();

            if (!Panels.Any() && !DragDropOnOtherPage)
                Raise(EventTyp.HostSwitchEmpty, null);
        }

        /// <summary>
        /// Removes a panel without reporting it.
        /// </summary>
        public void RemovePanelSilent(DragDockPanel panel)
        {
            if (RemoveFromHost(panel))
                ArrangePanels();
        }

        /// <summary>
        /// Removes every panel and all layout state.
        /// </summary>
        public void Clear()
        {
            foreach (DragDockPanel panel in Panels.ToList())
            {
                RemoveAdorner(panel);
                Detach(panel);
            }

            RemoveWidthAdorner();
            Children.Clear();
            _colStack.Clear();
            maximizedPanel = null;
            _isMaximized = false;
            _draggingPanel = null;
            _inserter = null;
            MasterOffSet = 0;
        }

        /// <summary>
        /// Ends a running drag: the insert marker goes and the panel is no longer dragged.
        /// </summary>
        public void ResetDraggingPanel()
        {
            RemoveInserter();
            if (_draggingPanel != null)
            {
                _draggingPanel.StopDragging();
                _draggingPanel.IgnoreForRowStack = false;
                Panel.SetZIndex(_draggingPanel, 0);
                _draggingPanel = null;
            }
        }

        private bool RemoveFromHost(DragDockPanel panel)
        {
            if (panel == null || !Children.Contains(panel))
                return false;

            if (panel == _draggingPanel)
                ResetDraggingPanel();

            if (panel == maximizedPanel)
            {
                panel.IsMaximized = false;
                maximizedPanel = null;
                _isMaximized = false;
            }

            RemoveAdorner(panel);
            Detach(panel);
            Children.Remove(panel);
            return true;
        }

        private void Attach(DragDockPanel panel)
        {
            if (panel.Host == this && panel.Hooked)
                return;

            panel.Host = this;
            panel.Hooked = true;
            panel.Maximized += Panel_Maximized;
            panel.Minimized += Panel_Minimized;
            panel.Restored += Panel_Restored;
            panel.DragStarted += Panel_DragStarted;
            panel.DragMoved += Panel_DragMoved;
            panel.DragFinished += Panel_DragFinished;
            panel.HiddenChanged += Panel_HiddenChanged;
        }

        private void Detach(DragDockPanel panel)
        {
            panel.Hooked = false;
            panel.Maximized -= Panel_Maximized;
            panel.Minimized -= Panel_Minimized;
            panel.Restored -= Panel_Restored;
            panel.DragStarted -= Panel_DragStarted;
            panel.DragMoved -= Panel_DragMoved;
            panel.DragFinished -= Panel_DragFinished;
            panel.HiddenChanged -= Panel_HiddenChanged;
        }

        #endregion

        #region Events to the view

        /// <summary>
        /// Passes the event to the view; false when a handler cancelled it.
        /// </summary>
        public bool SendEvent(HostEventArgs e, object sender)
        {
            if (OnHostChange != null)
            {
                try
                {
                    OnHostChange(this, e);
                }
                catch (Exception ex)
                {
                    TraceLog.Logger.Error(LogMessageBuilder.CreateExceptionMessage(ex, true));
                }
            }

            return !e.Cancel;
        }

        private bool Raise(EventTyp typ, DragDockPanel panel)
        {
            return SendEvent(new HostEventArgs(typ, PageID, panel), this);
        }

        /// <summary>
        /// Asks the view a Can* question; without an answer the action is allowed.
        /// </summary>
        private bool Query(EventTyp typ, DragDockPanel panel)
        {
            if (panel == null)
                return false;

            var e = new HostEventArgs(typ, PageID, panel) { Result = true };
            SendEvent(e, this);
            return !(e.Result is bool) || (bool)e.Result;
        }

        private static DragDockPanel GetPanel(object source)
        {
            var element = source as FrameworkElement;
            return element == null ? null : Tools.GetPanelFromControl(element);
        }

        /// <summary>
        /// For a multi panel the content commands go to its selected tab.
        /// </summary>
        private static DragDockPanel GetContentPanel(object source)
        {
            DragDockPanel panel = GetPanel(source);
            var multiPanel = panel as DragDockMultiPanel;
            return multiPanel != null && multiPanel.SelectedPanel != null ? multiPanel.SelectedPanel : panel;
        }

        #endregion

        #region Commands and panel states

        private void OnMaximizeCommand(object sender, ExecutedRoutedEventArgs e)
        {
            DragDockPanel panel = GetPanel(e.OriginalSource);
            if (panel == null)
                return;

            if (panel.IsMaximized)
                panel.Restore();
            else
                panel.Maximize();
        }

        private void OnMinimizeCommand(object sender, ExecutedRoutedEventArgs e)
        {
            DragDockPanel panel = GetPanel(e.OriginalSource);
            if (panel == null)
                return;

            if (panel.IsMinimized)
                panel.Restore();
            else
                panel.Minimize();
        }

        /// <summary>
        /// Closes a panel unless the view cancels Closing.
        /// </summary>
        private void ClosePanel(DragDockPanel panel)
        {
            if (panel == null || !Raise(EventTyp.Closing, panel))
                return;

            // A tab of a multi panel leaves the multi panel only.
            if (panel.IsInMultiPanel && panel.MultiPanel != null)
            {
                panel.MultiPanel.DetachPanel(panel);
                panel.MultiPanel = null;
                Detach(panel);
                Raise(EventTyp.PanelRemove, panel);
            }
            else
            {
                RemovePanel(panel);
            }

            Raise(EventTyp.Closed, panel);
        }

        private void Panel_Maximized(object sender, EventArgs e)
        {
            var panel = (DragDockPanel)sender;
            // The states of a tab belong to its multi panel.
            if (panel.IsInMultiPanel && panel.MultiPanel != null)
            {
                panel.MultiPanel.Maximize();
                return;
            }

            if (!Raise(EventTyp.Maximize, panel))
                return;

            if (maximizedPanel != null && maximizedPanel != panel)
                maximizedPanel.IsMaximized = false;

            if (panel.IsMinimized)
            {
                panel.IsMinimized = false;
                panel.TargetSize = new Size(panel.TargetSize.Width, panel.HeightToRestoreFromMinimizedState);
            }

            maximizedPanel = panel;
            panel.IsMaximized = true;
            _isMaximized = true;
            ArrangePanels();
            Raise(EventTyp.Maximized, panel);
        }

        private void Panel_Minimized(object sender, EventArgs e)
        {
            var panel = (DragDockPanel)sender;
            // The states of a tab belong to its multi panel.
            if (panel.IsInMultiPanel && panel.MultiPanel != null)
            {
                panel.MultiPanel.Minimize();
                return;
            }

            if (!Raise(EventTyp.Minimize, panel))
                return;

            if (panel == maximizedPanel)
            {
                panel.IsMaximized = false;
                maximizedPanel = null;
                _isMaximized = false;
            }

            // The height to come back to is kept only when the panel was open.
            if (!panel.IsMinimized && panel.TargetSize.Height > MinimizedHeight)
                panel.HeightToRestoreFromMinimizedState = panel.TargetSize.Height;

            panel.IsMinimized = true;
            ArrangePanels();
            Raise(EventTyp.Minimized, panel);
        }

        private void Panel_Restored(object sender, EventArgs e)
        {
            var panel = (DragDockPanel)sender;
            // The states of a tab belong to its multi panel.
            if (panel.IsInMultiPanel && panel.MultiPanel != null)
            {
                panel.MultiPanel.Restore();
                return;
            }

            if (!Raise(EventTyp.Restore, panel))
                return;

            if (panel.IsMaximized)
            {
                panel.IsMaximized = false;
                if (maximizedPanel == panel)
                    maximizedPanel = null;
                _isMaximized = maximizedPanel != null;
            }
            else if (panel.IsMinimized)
            {
                panel.IsMinimized = false;
                double height = panel.HeightToRestoreFromMinimizedState > 0 ? panel.HeightToRestoreFromMinimizedState : panel.SizeSetting.DefaultHeight;
                panel.TargetSize = new Size(panel.TargetSize.Width, height);
            }

            ArrangePanels();
            Raise(EventTyp.Restored, panel);
        }

        private void Panel_HiddenChanged(DragDockPanel sender, HiddenEventArgs e)
        {
            if (!e.IsHidden)
                Raise(EventTyp.PanelUnHiden, sender);

            if (Mode == HostMode.ActiveOnly && Children.Contains(sender))
                ArrangePanels();
        }

        #endregion

        #region Dragging

        private void Panel_DragStarted(object sender, DragEventArgs e)
        {
            var panel = (DragDockPanel)sender;
            if (!Raise(EventTyp.DragStart, panel))
            {
                panel.StopDragging();
                return;
            }

            _draggingPanel = panel;
            Panel.SetZIndex(panel, 1000);
            ChangeAdornersVisibility(true);
        }

        private void Panel_DragMoved(object sender, DragEventArgs e)
        {
            var panel = (DragDockPanel)sender;
            if (panel != _draggingPanel)
                return;

            int column, row;
            InsertDirection direction;
            FindInsertPlace(panel, out column, out row, out direction);
            ShowInserter(column, row, direction);
        }

        private void Panel_DragFinished(object sender, DragEventArgs e)
        {
            var panel = (DragDockPanel)sender;
            if (panel != _draggingPanel)
                return;

            int column, row;
            InsertDirection direction;
            FindInsertPlace(panel, out column, out row, out direction);

            ResetDraggingPanel();
            MovePanel(panel, column, row, direction);

            ArrangePanels();
            ChangeAdornersVisibility(false);
            Raise(EventTyp.DragDrop, panel);
            Raise(EventTyp.DragDockElementPosChanged, panel);
        }

        /// <summary>
        /// The place of a dragged panel from its centre: near a column's left or right edge a new
        /// column there, else above the first panel of the column whose middle lies below the
        /// centre (at the end of the column if none).
        /// </summary>
        private void FindInsertPlace(DragDockPanel panel, out int column, out int row, out InsertDirection direction)
        {
            double centerX = panel.Left + panel.ActualWidth / 2;
            double centerY = panel.Top + panel.ActualHeight / 2;
            column = 0;
            row = 0;
            direction = InsertDirection.Left;

            List<KeyValuePair<int, RowStack>> columns = _colStack.Where(c => c.Value.Values.Any(p => p != panel)).ToList();
            if (columns.Count == 0)
                return;

            double left = HostMargin;
            foreach (KeyValuePair<int, RowStack> entry in columns)
            {
                double width = entry.Value.Width;
                bool last = entry.Key == columns[columns.Count - 1].Key;
                if (centerX < left + width || last)
                {
                    column = entry.Key;
                    if (centerX < left + width * NewColumnEdge)
                    {
                        direction = InsertDirection.Left;
                        return;
                    }

                    if (centerX > left + width * (1 - NewColumnEdge))
                    {
                        direction = InsertDirection.Right;
                        return;
                    }

                    direction = InsertDirection.Bottom;
                    row = entry.Value.Keys.Count == 0 ? 0 : entry.Value.Keys.Max() + 1;
                    foreach (DragDockPanel other in entry.Value.Values.Where(p => p != panel))
                    {
                        if (centerY < other.Top + other.LayoutHeight / 2)
                        {
                            row = other.Row;
                            direction = InsertDirection.Top;
                            break;
                        }
                    }

                    return;
                }

                left += width;
            }
        }

        /// <summary>
        /// Gives the panel its new column and row; the others make room.
        /// </summary>
        private void MovePanel(DragDockPanel panel, int column, int row, InsertDirection direction)
        {
            List<DragDockPanel> others = Panels.Where(p => p != panel && !p.IsMaster).ToList();

            switch (direction)
            {
                case InsertDirection.Left:
                case InsertDirection.Right:
                    int newColumn = direction == InsertDirection.Left ? column : column + 1;
                    foreach (DragDockPanel other in others.Where(p => p.Column >= newColumn))
                        other.Column++;
                    panel.Column = newColumn;
                    panel.Row = 0;
                    // A new column takes the width the panel had.
                    panel.Position.WidthPercentage = 0;
                    break;
                default:
                    foreach (DragDockPanel other in others.Where(p => p.Column == column && p.Row >= row))
                        other.Row++;
                    panel.Column = column;
                    panel.Row = row;
                    break;
            }
        }

        private void ShowInserter(int column, int row, InsertDirection direction)
        {
            if (_inserter == null)
            {
                _inserter = new Inserter();
                Children.Add(_inserter);
                Panel.SetZIndex(_inserter, 999);
            }

            _inserter.Column = column;
            _inserter.Row = row;
            _inserter.Direction = direction;

            RowStack stack;
            if (!_colStack.TryGetValue(column, out stack))
            {
                _inserter.Visibility = Visibility.Collapsed;
                return;
            }

            _inserter.Visibility = Visibility.Visible;
            double left = HostMargin + stack.CollectedWidth - stack.Width;
            double top = HostMargin + MasterOffSet;
            switch (direction)
            {
                case InsertDirection.Left:
                case InsertDirection.Right:
                    _inserter.Width = 6;
                    _inserter.Height = Math.Max(stack.Height, MinimizedHeight);
                    Canvas.SetLeft(_inserter, direction == InsertDirection.Left ? left - 3 : left + stack.Width - 3);
                    Canvas.SetTop(_inserter, top);
                    break;
                default:
                    DragDockPanel target;
                    double y = stack.TryGetValue(row, out target) ? target.Top - PanelSpacing / 2 : top + stack.Height;
                    _inserter.Width = stack.Width;
                    _inserter.Height = 6;
                    Canvas.SetLeft(_inserter, left);
                    Canvas.SetTop(_inserter, y - 3);
                    break;
            }
        }

        private void RemoveInserter()
        {
            if (_inserter != null)
            {
                Children.Remove(_inserter);
                _inserter = null;
            }
        }

        #endregion

        #region Resizing

        /// <summary>
        /// Changes the height of the panel at column/row (or of the master panel) by the given
        /// amount; the panels below move with it.
        /// </summary>
        public void UpdatePanelVertical(int column, int row, double change, bool notify, bool isMaster)
        {
            DragDockPanel panel = null;
            RowStack stack;
            if (isMaster)
                panel = MasterPanel;
            else if (_colStack.TryGetValue(column, out stack))
                stack.TryGetValue(row, out panel);

            if (panel == null || panel.IsMinimized)
                return;

            double height = panel.TargetSize.Height + change;
            if (height < panel.MinHeight || height < MinimizedHeight)
                return;

            panel.TargetSize = new Size(panel.TargetSize.Width, height);
            bool animated = IsAnimated;
            IsAnimated = false;
            ArrangePanels();
            IsAnimated = animated;

            if (notify)
                Raise(EventTyp.DragDockElementPosChanged, panel);
        }

        /// <summary>
        /// Changes the width of a column by the given amount. The columns to its right give or
        /// take the difference, each no narrower than its panels' minimum width.
        /// </summary>
        public void UpdatePanelHorizontal(int column, double change, bool notify)
        {
            RowStack stack;
            if (change == 0 || !_colStack.TryGetValue(column, out stack))
                return;

            var right = new ChangeSizeAndPositionDataCollection { Direction = InsertDirection.Top };
            foreach (KeyValuePair<int, RowStack> entry in _colStack.Where(c => c.Key > column))
                right.add(entry.Key, Math.Max(0, entry.Value.Width - MinColumnWidth(entry.Value)));

            if (right.data.Count == 0)
                return;

            double ownChange;
            if (change > 0)
            {
                right.calculateChanges(change);
                ownChange = right.data.Values.Sum(d => d.CalculatedSizeChange);
            }
            else
            {
                ownChange = -Math.Min(-change, Math.Max(0, stack.Width - MinColumnWidth(stack)));
                right.calculateChanges(ownChange);
            }

            if (ownChange == 0)
                return;

            double hostWidth = double.IsNaN(Width) ? ActualWidth : Width;
            SetColumnWidth(stack, stack.Width + ownChange, hostWidth);
            foreach (ChangeSizeAndPositionData data in right.data.Values)
                SetColumnWidth(_colStack[data.ColOrRow], _colStack[data.ColOrRow].Width - data.CalculatedSizeChange, hostWidth);

            bool animated = IsAnimated;
            IsAnimated = false;
            ArrangePanels();
            IsAnimated = animated;

            if (notify)
                Raise(EventTyp.DragDockElementPosChanged, stack.Values.FirstOrDefault());
        }

        private static double MinColumnWidth(RowStack stack)
        {
            return stack.Values.Select(p => p.MinWidth).DefaultIfEmpty(0).Max();
        }

        private static void SetColumnWidth(RowStack stack, double width, double hostWidth)
        {
            stack.Width = width;
            foreach (DragDockPanel panel in stack.Values)
                panel.Position.WidthPercentage = hostWidth > 0 ? width / hostWidth : 0;
        }

        /// <summary>
        /// Takes the scroll bar's width from the panels (or gives it back) and lays out again.
        /// </summary>
        public void SetScrollBarSizeChange(bool hasScrollBar)
        {
            _scrollBarSize = hasScrollBar ? ScrollBarWidth : 0;
            ArrangePanels();
        }

        /// <summary>
        /// True when the panels need more height than the host has.
        /// </summary>
        public bool CheckHasScrollBar()
        {
            double height = double.IsNaN(Height) ? ActualHeight : Height;
            return _contentHeight > height;
        }

        /// <summary>
        /// Lays out the panels again for the current size (after the page's size changed).
        /// </summary>
        public void UpdateSize()
        {
            ArrangePanels();
        }

        /// <summary>
        /// Lays out the panels for a width changed by the given amount (0: the current width).
        /// </summary>
        public void UpdateSizeChanged(double widthChange)
        {
            if (widthChange != 0 && !double.IsNaN(Width))
                Width = Math.Max(0, Width + widthChange);
            else
                ArrangePanels();
        }

        protected override void OnPropertyChanged(DependencyPropertyChangedEventArgs e)
        {
            base.OnPropertyChanged(e);
            if (e.Property == WidthProperty || e.Property == HeightProperty)
                ArrangePanels();
        }

        #endregion

        #region Layout

        /// <summary>
        /// Places every panel: a maximized panel (or in ActiveOnly mode the shown one) fills the
        /// page; otherwise the master spans the top and the columns follow below it, each as
        /// wide as its panels' stored share of the page width (free columns share what is left),
        /// scaled so the columns fill the page.
        /// </summary>
        private void ArrangePanels()
        {
            if (_isBatch)
                return;

            double hostWidth = double.IsNaN(Width) ? ActualWidth : Width;
            double width = LayoutWidth;
            List<DragDockPanel> panels = Panels.Where(p => !p.IgnoreForRowStack).ToList();

            DragDockPanel single = maximizedPanel;
            if (single == null && Mode == HostMode.ActiveOnly && panels.Count > 0)
            {
                single = panels.FirstOrDefault(p => !p.IsHidden);
                if (single == null)
                {
                    single = panels[0];
                    single.IsHidden = false;
                }
            }

            if (single != null)
            {
                double height = Math.Max(MinimizedHeight, (double.IsNaN(Height) ? ActualHeight : Height) - 2 * HostMargin);
                foreach (DragDockPanel panel in panels)
                    panel.Visibility = panel == single ? Visibility.Visible : Visibility.Collapsed;
                Place(single, HostMargin, HostMargin, width, height, hostWidth);
                _contentHeight = height + 2 * HostMargin;
                ChangeAdornersVisibility(true);
                return;
            }

            foreach (DragDockPanel panel in panels)
                panel.Visibility = Visibility.Visible;

            // Master on top, across the whole width.
            DragDockPanel master = panels.FirstOrDefault(p => p.IsMaster);
            MasterOffSet = 0;
            if (master != null)
            {
                double height = PanelHeight(master);
                Place(master, HostMargin, HostMargin, width, height, hostWidth);
                MasterOffSet = height + PanelSpacing;
            }

            BuildColumnStack(panels.Where(p => !p.IsMaster));

            // Column widths from the stored shares; columns without one share the rest.
            Dictionary<int, double> widths = new Dictionary<int, double>();
            foreach (KeyValuePair<int, RowStack> entry in _colStack)
            {
                double share = Mode == HostMode.Automatic ? 0 : entry.Value.Values.Max(p => p.Position.WidthPercentage);
                double stored = entry.Value.Values.Max(p => p.TargetSize.Width);
                widths[entry.Key] = share > 0 && hostWidth > 0 ? share * hostWidth : (Mode == HostMode.Automatic || !(stored > 0) ? 0 : stored);
            }

            int free = widths.Count(w => w.Value <= 0);
            double used = widths.Values.Where(w => w > 0).Sum();
            if (free > 0)
            {
                double each = Math.Max(0, width - used) / free;
                foreach (int key in widths.Where(w => w.Value <= 0).Select(w => w.Key).ToList())
                    widths[key] = Math.Max(each, MinColumnWidth(_colStack[key]));
            }

            double total = widths.Values.Sum();
            double factor = total > 0 ? width / total : 1;

            double collected = 0;
            double contentBottom = HostMargin + MasterOffSet;
            foreach (KeyValuePair<int, RowStack> entry in _colStack)
            {
                RowStack stack = entry.Value;
                stack.Width = widths[entry.Key] * factor;
                double left = HostMargin + collected;
                collected += stack.Width;
                stack.CollectedWidth = collected;

                double top = HostMargin + MasterOffSet;
                foreach (DragDockPanel panel in stack.Values)
                {
                    double height = PanelHeight(panel);
                    Place(panel, left, top, stack.Width, height, hostWidth);
                    top += height + PanelSpacing;
                }

                stack.Height = top - HostMargin - MasterOffSet;
                contentBottom = Math.Max(contentBottom, top);
            }

            _contentHeight = contentBottom + HostMargin;
            InvalidateMeasure();
            UpdateAdorners();
        }

        /// <summary>
        /// Orders the panels into columns and rows and numbers both without gaps.
        /// </summary>
        private void BuildColumnStack(IEnumerable<DragDockPanel> panels)
        {
            _colStack.Clear();
            int column = 0;
            foreach (IGrouping<int, DragDockPanel> group in panels.GroupBy(p => p.Column).OrderBy(g => g.Key))
            {
                var stack = new RowStack();
                int row = 0;
                foreach (DragDockPanel panel in group.OrderBy(p => p.Row))
                {
                    panel.Column = column;
                    panel.Row = row;
                    stack.Add(row, panel);
                    row++;
                }

                _colStack.Add(column, stack);
                column++;
            }
        }

        private static double PanelHeight(DragDockPanel panel)
        {
            if (panel.IsMinimized)
                return MinimizedHeight;

            double height = panel.TargetSize.Height;
            if (!(height > 0))
                height = panel.SizeSetting.DefaultHeight;

            return Math.Max(height, panel.MinHeight);
        }

        private void Place(DragDockPanel panel, double left, double top, double width, double height, double hostWidth)
        {
            // The target height is kept for minimized panels, so restoring brings it back.
            Size target = panel.TargetSize;
            panel.SetSize(width, height, this);
            if (panel.IsMinimized)
                panel.TargetSize = new Size(width, target.Height);
            panel.SetPosition(top, left, this);
        }

        protected override Size MeasureOverride(Size constraint)
        {
            base.MeasureOverride(constraint);
            return new Size(0, _contentHeight);
        }

        #endregion

        #region Adorners

        /// <summary>
        /// Hides (true) or shows the resize grips of the page.
        /// </summary>
        public void ChangeAdornersVisibility(bool hide)
        {
            _adornersHidden = hide;
            Visibility visibility = hide ? Visibility.Collapsed : Visibility.Visible;
            foreach (PanelHeightAdorner adorner in _heightAdorners.Values)
                adorner.Visibility = visibility;
            if (_widthAdorner != null)
                _widthAdorner.Visibility = visibility;
        }

        /// <summary>
        /// Grips exist in Normal and MasterDetail mode once the page is in a window: one height
        /// grip per panel, and the column grips when the number of columns changed.
        /// </summary>
        private void UpdateAdorners()
        {
            AdornerLayer layer = AdornerLayer.GetAdornerLayer(this);
            if (layer == null || (Mode != HostMode.Normal && Mode != HostMode.MasterDetail))
                return;

            foreach (DragDockPanel panel in Panels.Where(p => !_heightAdorners.ContainsKey(p)).ToList())
            {
                AdornerLayer panelLayer = AdornerLayer.GetAdornerLayer(panel);
                if (panelLayer == null)
                    continue;
                var adorner = new PanelHeightAdorner(panel);
                panelLayer.Add(adorner);
                _heightAdorners.Add(panel, adorner);
            }

            int columns = _colStack.Count;
            if (_widthAdorner == null || _widthAdorner.Tag == null || (int)_widthAdorner.Tag != columns)
            {
                RemoveWidthAdorner();
                if (columns > 1)
                {
                    _widthAdorner = new PanelWidthAdorner(this, columns) { Tag = columns };
                    layer.Add(_widthAdorner);
                }
            }

            ChangeAdornersVisibility(_adornersHidden);
        }

        private void RemoveAdorner(DragDockPanel panel)
        {
            PanelHeightAdorner adorner;
            if (!_heightAdorners.TryGetValue(panel, out adorner))
                return;

            AdornerLayer layer = AdornerLayer.GetAdornerLayer(panel);
            if (layer != null)
                layer.Remove(adorner);
            _heightAdorners.Remove(panel);
        }

        private void RemoveWidthAdorner()
        {
            if (_widthAdorner == null)
                return;

            AdornerLayer layer = AdornerLayer.GetAdornerLayer(this);
            if (layer != null)
                layer.Remove(_widthAdorner);
            _widthAdorner = null;
        }

        #endregion
    }
}

/*
 * Lets WPF elements be dragged as dock panels and dropped onto a tab header, using attached
 * properties and one shared helper instance. Setting IsDragSource attaches mouse handlers, and
 * setting IsDropTarget on a TabHeader records it as the drop zone. A press records the clicked
 * panel and start point. Moves start a drag once the pointer has travelled far enough, possibly
 * pulling the panel out of a multi-panel, and then reposition it. Release either drops the panel
 * on the tab header or ends the drag, then clears the press state.
 */
using System.Collections.Generic;
using System.Windows;
using System.Windows.Input;
using System.Collections;
using System.Windows.Controls;
using System.Windows.Media;
namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// All drag state lives in fields of the single Instance, so every registered element shares it
    /// and only one drag is tracked at a time.
    /// </summary>
    public class DragDropHelper
    {
        #region IsDragSourceProperty

        /// <summary>
        /// Any change calls IsDragSourceChanged, which attaches the mouse handlers when the new
        /// value is true and detaches them when it is false.
        /// </summary>
        public static readonly DependencyProperty IsDragSourceProperty =
            DependencyProperty.RegisterAttached("IsDragSource", typeof(bool), typeof(DragDropHelper),
                                                new UIPropertyMetadata(false, IsDragSourceChanged));

        public static bool GetIsDragSource(DependencyObject obj)
        {
            return (bool)obj.GetValue(IsDragSourceProperty);
        }

        public static void SetIsDragSource(DependencyObject obj, bool value)
        {
            obj.SetValue(IsDragSourceProperty, value);
        }

        #endregion

        #region IsDropTargetProperty

        /// <summary>
        /// Any change on a TabHeader, to true or false, stores that header as the one drop target,
        /// replacing any header stored earlier; other element types are ignored.
        /// </summary>
        public static readonly DependencyProperty IsDropTargetProperty =
            DependencyProperty.RegisterAttached("IsDropTarget", typeof(bool), typeof(DragDropHelper),
                                                new UIPropertyMetadata(false, IsDropTargetChanged));

        public static bool GetIsDropTarget(DependencyObject obj)
        {
            return (bool)obj.GetValue(IsDropTargetProperty);
        }

        public static void SetIsDropTarget(DependencyObject obj, bool value)
        {
            obj.SetValue(IsDropTargetProperty, value);
        }

        #endregion


        /// <summary>
        /// Objects that are not FrameworkElements are ignored.
        /// </summary>
        static void IsDragSourceChanged(DependencyObject obj, DependencyPropertyChangedEventArgs e)
        {
            FrameworkElement target = obj as FrameworkElement;
            if (target != null)
            {
                RegisterDragControl(target, e.NewValue.Equals(true));
                // The match is on the exact type name, so subclasses are not matched, and the
                // control's TemplatedParent must be a DragDockMultiPanel or the cast throws.
                if (target.GetType().Name == "TabControl")
                {
                    TabControl tabControl = (TabControl)target;
                    tabControl.SelectionChanged += new SelectionChangedEventHandler(((DragDockMultiPanel)tabControl.TemplatedParent).SelectionChanged);
                }
            }
        }
     
        static void IsDropTargetChanged(DependencyObject obj, DependencyPropertyChangedEventArgs e)
        {
            TabHeader target = obj as TabHeader;
            if (target != null)
            {
                Instance._TabHeader = target;
            }
        }

        /// <summary>
        /// True when the press landed on a Border; this chooses offset-based positioning over
        /// placing the panel at the pointer during moves.
        /// </summary>
        public bool isAlreadyPanel{get;set;}

        /// <summary>
        /// Pointer position at press time, in the clicked panel's host coordinates; both the drag
        /// threshold and the move offset are measured from it.
        /// </summary>
        Point initialMousePosition;
        /// <summary>
        /// Pointer offset from the press point, refreshed on each repositioning move and passed to
        /// DraggingEnd on release.
        /// </summary>
        Vector initialMouseOffset;
        /// <summary>
        /// Null until a drag has actually started; clickedPanel is set on press and may never
        /// become a drag.
        /// </summary>
        DragDockPanel draggedPanel;
        DragDockPanel clickedPanel;
        DragDockPanelHost host;
        TabHeader _TabHeader;
        /// <summary>
        /// Element handed to DraggingStart, DraggingMove and DraggingEnd: the pressed Border, or
        /// the panel pulled out of a multi-panel.
        /// </summary>
        FrameworkElement draggingElement;

        private static DragDropHelper instance;
        /// <summary>
        /// Register dragging
        /// </summary>
        /// <param name="dragSource">The dragged target element</param>
        /// <param name="AllowDrag">True to attach the drag handlers, false to detach them</param>
        public static void RegisterDragControl(FrameworkElement dragSource, bool AllowDrag)
        {
            // The handlers are methods of the shared Instance, so removing them with -= undoes
            // exactly what += added. The parent also gets MouseMove so moves keep arriving when
            // the pointer leaves the element; the parent must be a UIElement for the cast.
            if (AllowDrag)
            {
                dragSource.MouseLeftButtonDown += Instance.DragSource_PreviewMouseLeftButtonDown;
                dragSource.MouseLeftButtonUp += Instance.DragSource_PreviewMouseLeftButtonUp;
                dragSource.MouseMove += Instance.DragSource_PreviewMouseMove;
                if (dragSource.Parent != null)
                {
                    ((UIElement)dragSource.Parent).MouseMove += Instance.DragSource_PreviewMouseMove;
                }
            }
            else
            {
                dragSource.MouseLeftButtonDown -= Instance.DragSource_PreviewMouseLeftButtonDown;
                dragSource.MouseLeftButtonUp -= Instance.DragSource_PreviewMouseLeftButtonUp;
                dragSource.MouseMove -= Instance.DragSource_PreviewMouseMove;
                if (dragSource.Parent != null)
                {
                    ((UIElement)dragSource.Parent).MouseMove -= Instance.DragSource_PreviewMouseMove;
                }
            }
        }

        /// <summary>
        /// Created lazily on first use, with no locking.
        /// </summary>
        public static DragDropHelper Instance
        {
            get
            {
                if (instance == null)
                {
                    instance = new DragDropHelper();
                }

                return instance;
            }
        }

        void DragSource_PreviewMouseLeftButtonDown(object sender, MouseButtonEventArgs e)
        {
            // Exact type-name test, so only a plain Border counts.
            isAlreadyPanel = sender.GetType().Name == "Border";
            if (isAlreadyPanel)
            {
                draggingElement = (Border)sender;
            }
            // No panel for the sender means no drag can begin. A double-click clears the panel so
            // it cannot start a drag.
            clickedPanel = Tools.GetPanelFromControl((FrameworkElement)sender);
            if (clickedPanel != null)
            {
                if (e.ClickCount == 2)
                {
                    clickedPanel = null;
                }
                else if (clickedPanel != null)
                {
                    initialMousePosition = e.GetPosition(clickedPanel.Host);
                    host = clickedPanel.Host;
                }
            }
            // Reset on every press so a drag only starts from movement after this press.
            draggedPanel = null;
        }

        void DragSource_PreviewMouseMove(object sender, MouseEventArgs e)
        {

            // Any exception during a move is caught and discarded, and the fields keep whatever
            // values they had reached.
            try
            {
                if (clickedPanel == null)
                {
                    return;
                }

                if (e.LeftButton != MouseButtonState.Pressed)
                {
                    return;
                }

                // The drag begins only once Tools.IsMovementBigEnough accepts the distance from
                // the press point; until then nothing moves.
                if (Tools.IsMovementBigEnough(initialMousePosition, e.GetPosition(clickedPanel.Host)))
                {
                    if (draggedPanel == null)
                    {
                        if (clickedPanel.DraggingEnabled)
                        {
                            if (!isAlreadyPanel)
                            {
        
                                // A multi-panel itself cannot start a drag on this path.
                                if (clickedPanel is DragDockMultiPanel)
                                {
                                    return;
                                }
                                FrameworkElement currentElement = (FrameworkElement)e.OriginalSource;
                                if (currentElement == null)
                                {
                                    return;
                                }
                                // Walks up the visual tree from the element under the pointer
                                // until one whose DataContext type is named DragDockPanel. An
                                // element with a null DataContext, or reaching the root, abandons
                                // the drag.
                                while (currentElement != null)
                                {
                                    if (currentElement.DataContext == null)
                                    {
                                        return;
                                    }
                                    if (currentElement.DataContext.GetType().Name == "DragDockPanel")
                                    {
                                        break;
                                    }
                                    currentElement = (FrameworkElement)VisualTreeHelper.GetParent(currentElement);
                                    if (currentElement == null)
                                    {
                                        return;
                                    }
                                }
                                DragDockPanel menu = (DragDockPanel)currentElement.DataContext;
                                if (menu == null)
                                {
                                    return;
                                }
                                // The panel found this way must be the one recorded at press time.
                                if (clickedPanel != menu)
                                {
                                    return;
                                }
                                if (clickedPanel.IsInMultiPanel && clickedPanel.MultiPanel == null)
                                {
                                    return;
                                }
                                DragDockMultiPanel multiPanel = clickedPanel.MultiPanel;
                                // The panel leaves the multi-panel, takes its row, column and
                                // height, and is added to the host at the press point. Host
                                // animation is off during this rearrangement and restored
                                // afterwards. Preview handlers on the panel itself keep the drag
                                // following it.
                                if (multiPanel != null)
                                {
                                    bool isAnimated = host.IsAnimated;
                                    host.IsAnimated = false;
                                    menu.formerPanel = multiPanel;
                                    multiPanel.DetachPanel(menu);
                                    menu.Row = multiPanel.Row;
                                    menu.Column = multiPanel.Column;
                                    menu.Height = multiPanel.Height;
                                    menu.MultiPanel = null;
                                    host.AddPanelFromMultiPanel(menu, initialMousePosition);
                                    menu.PreviewMouseMove += DragSource_PreviewMouseMove;
                                    menu.PreviewMouseLeftButtonUp += DragSource_PreviewMouseLeftButtonUp;
                                    clickedPanel = menu;
                                    draggingElement = clickedPanel;
                                    // An emptied multi-panel is removed and the dragged panel is
                                    // placed at its top and left.
                                    if(multiPanel.Panels.Count == 0)
                                    {
                                        host.RemovePanel(multiPanel);
                                        menu.SetPosition(multiPanel.Top, multiPanel.Left, host);
                                    }
                                    // With one panel left, that panel takes over the multi-panel's
                                    // row, column, height and top and replaces it in the host. The
                                    // dragged panel's Top is saved first and restored after the
                                    // host relayout.
                                    if (multiPanel.Panels.Count == 1)
                                    {
                                        double temp = menu.Top;
                                        
                                        if (multiPanel.Panels.Count > 0)
                                        {
                                            DragDockPanel singlePanel = multiPanel.Panels[0];
                                            singlePanel.Row = multiPanel.Row;
                                            singlePanel.Column = multiPanel.Column;
                                            singlePanel.Height = multiPanel.Height;
                                            singlePanel.Top = multiPanel.Top;
                                            singlePanel.UpdateLayout();
                                            multiPanel.DetachPanel(singlePanel);
                                            singlePanel.MultiPanel = null;
                                            host.RemovePanel(multiPanel);
                                            menu.Row = 100;
                                            host.AddPanel(singlePanel);
                                            menu.SetPosition(temp, menu.Left, host);
                                            menu.DesiredTop = menu.RestoreTop;
                                        }
                                    }
                                    host.IsAnimated = isAnimated;
                                }
                            }
                            else
                            {
                                // On the Border path, the current Top becomes both DesiredTop and
                                // RestoreTop; the move code positions vertically from RestoreTop.
                                clickedPanel.DesiredTop = clickedPanel.Top;
                                clickedPanel.RestoreTop = clickedPanel.Top;
                            }
                            // Runs once per drag, because draggedPanel is non-null from here until
                            // release.
                            draggedPanel = clickedPanel;
                            draggedPanel.dragging = true;
                            draggedPanel.DraggingStart(draggingElement, e);
                            
                        }
                    }
                }
                // Also runs on the same move that started the drag.
                if (draggedPanel != null)
                {
                    draggedPanel.Cursor = Cursors.Arrow;

                    // Moves are skipped while an animation or a drop is still in progress.
                    if (draggedPanel.IsAnimationPending)
                    {
                        return;
                    }

                    if (draggedPanel.DropPerforming)
                    {
                        return;
                    }

                    Point currentPosition = e.GetPosition(clickedPanel.Host);

                    // Over the tab header the panel only turns half transparent and stays in
                    // place.
                    if (IsOverTabHeader())
                    {
                        draggedPanel.Opacity = 0.5;
                    }
                    else
                    {
                        draggedPanel.Opacity = 1;
                        // Example: press at (100,50) and pointer now at (130,70) give an offset of
                        // (30,20). On the Border path with host width 800 and LeftPercentage 0.25,
                        // Left becomes 30 + 200 = 230 and Top becomes 20 + RestoreTop. Otherwise
                        // the panel's corner goes to the pointer.
                        initialMouseOffset = currentPosition - initialMousePosition;
                        if (isAlreadyPanel && clickedPanel.Host != null)
                        {
                            draggedPanel.Left = initialMouseOffset.X + clickedPanel.Host.ActualWidth * clickedPanel.Position.LeftPercentage;
                            draggedPanel.Top = initialMouseOffset.Y + clickedPanel.RestoreTop;
                        }
                        else
                        {
                            draggedPanel.Left = currentPosition.X;
                            draggedPanel.Top = currentPosition.Y;
                        }
                        draggedPanel.dragging = true;
                        draggedPanel.DraggingMove(draggingElement, initialMouseOffset.X, initialMouseOffset.Y);
                    }
                }
                // Runs on every move, even when no drag has started.
                refreshTabHeaderColor();
                // A handled MouseMove does not reach the parent's copy of this handler, so each
                // move is processed once.
                e.Handled = true;
            }
            catch
            {
            }
        }
        
        /// <summary>
        /// Uses strict inequalities, so the header's edges count as outside. With no header
        /// recorded, the pointer is never over it.
        /// </summary>
        bool IsOverTabHeader()
        {
            if (_TabHeader == null)
            {
                return false;
            }
            Point pt = Mouse.GetPosition(_TabHeader);
            bool bx = pt.X > 0 && pt.X < _TabHeader.ActualWidth;
            bool by = pt.Y > 0 && pt.Y < _TabHeader.ActualHeight;
            return bx && by;
        }

        /// <summary>
        /// Over the header the panel goes to TabHeader.Drop; otherwise DraggingEnd gets the last
        /// offset. The clicked and dragged panels are cleared either way, but isAlreadyPanel and
        /// host keep their values.
        /// </summary>
        void DragSource_PreviewMouseLeftButtonUp(object sender, MouseButtonEventArgs e)
        {

            if (draggedPanel != null)
            {
                if (IsOverTabHeader())
                {
                    _TabHeader.Drop(draggedPanel);
                }
                else
                {
                    draggedPanel.DraggingEnd(draggingElement, initialMouseOffset.X, initialMouseOffset.Y);
                }
            }
            refreshTabHeaderColor();
            draggedPanel = null;
            clickedPanel = null;
        }
        /// <summary>
        /// Every item must be a ListBoxItem or the foreach cast throws. Unselected items whose
        /// horizontal span holds the pointer get the light blue brush, and the other unselected
        /// items get the white brush. Selected items are untouched, and nothing is repainted while
        /// the pointer is off the header.
        /// </summary>
        void refreshTabHeaderColor()
        {

            if (IsOverTabHeader())
            {
                foreach (ListBoxItem item in (IEnumerable)_TabHeader.Items)
                {
                    Point pt = Mouse.GetPosition(item);
                    if (item.IsSelected == false)
                    {
                        
                        item.Background = pt.X <= item.Width && pt.X > 0 ? Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.Current["SAGELightBlueBrush"] as Brush : Renlarex.Shared.ControlCenter.Theme.SilverGreen.Resources.Current["SAGEWhiteBrush"] as Brush;
                    }
                }


            }
        }
    }
}

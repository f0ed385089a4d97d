/*
 * Adorner over a DragDockPanel that shows resize grips: a bottom-edge grip, plus a bottom-right
 * corner grip only when the panel has a host, is not the master and is not in the last column.
 * Thumb drags become deltas passed to the host's UpdatePanelVertical and UpdatePanelHorizontal, so
 * the adorner never sets the panel's size itself. ArrangeOverride places both grips on every
 * layout pass and hides them while the panel is minimized. The grips sit in a VisualCollection
 * that VisualChildrenCount and GetVisualChild expose, which is what lets WPF render them and route
 * input to them.
 */
using System.Windows.Media;
using System.Windows;
using System.Windows.Input;
using System.Windows.Documents;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class PanelHeightAdorner : Adorner
    {
        /// <summary>
        /// The adorned element, cast once in the constructor; any other element type throws
        /// InvalidCastException there.
        /// </summary>
        DragDockPanel panel;
        System.Windows.Controls.Primitives.Thumb dragDown;
        /// <summary>
        /// Stays null when the corner grip is not built, which ArrangeOverride checks.
        /// </summary>
        System.Windows.Controls.Primitives.Thumb dragCorner;
        private VisualCollection visualChildren;
        public PanelHeightAdorner(UIElement AdornedElement)
            : base(AdornedElement)
        {
            panel = (DragDockPanel)AdornedElement;
            visualChildren = new VisualCollection(this);
            buildHeightAdorner();

            // With ColStack.Count 3, only panels in columns 0 and 1 get a corner grip.
            if (panel.Host != null)
                if ((panel.Column < panel.Host.ColStack.Count - 1) && !panel.IsMaster)
                    buildCornerAdorner();

            this.InvalidateArrange();
        }
        protected override Size ArrangeOverride(Size finalSize)
        {
            Rect adornedElementRect = new Rect(finalSize);
            // Centres the bottom grip on the bottom edge, e.g. width 200 and thumb width 40 give x
            // 80; master panels sit 3 units lower.
            double offsetThumb = panel.IsMaster ? 3 : 0;
            // dragDown
            dragDown.Arrange(new Rect(new Point(adornedElementRect.Right / 2 - dragDown.ActualWidth / 2, adornedElementRect.Bottom+offsetThumb - dragDown.ActualHeight / 2),
                new Size(dragDown.ActualWidth, dragDown.ActualHeight)));

            if (dragCorner != null)
            {
                bool scrollerVisible = ((DragDockPanel)AdornedElement).ScrollerVisible;
                // Insets the corner grip 10 from bottom and right, or 26 from the right while the
                // scroller shows so it clears the scrollbar.
                dragCorner.Arrange(new Rect(new Point(adornedElementRect.Right - dragCorner.ActualWidth-(scrollerVisible?26:10), adornedElementRect.Bottom - dragCorner.ActualHeight-10),
                    new Size(dragCorner.ActualWidth, dragCorner.ActualHeight)));
                if (!panel.IsMinimized)
                    dragCorner.Visibility = Visibility.Visible;
                else
                    dragCorner.Visibility = Visibility.Hidden;
            }
             // handleResizeHeight also ignores drags while minimized, so hiding here matches that.
             if (panel.IsMinimized)
                 dragDown.Visibility = Visibility.Hidden;
             else
                 dragDown.Visibility = Visibility.Visible;
            return finalSize;
        }

        void buildHeightAdorner()
        {
            dragDown = new ThumbHorizontal();
            dragDown.Cursor = Cursors.SizeNS;
            visualChildren.Add(dragDown);
            dragDown.DragDelta += handleResizeHeight;

        }
        void buildCornerAdorner()
        {
            dragCorner = new ThumbCorner();
            dragCorner.Cursor = Cursors.SizeNWSE;
            visualChildren.Add(dragCorner);
            dragCorner.DragDelta += handleResizeCorner;
        }
        /// <summary>
        /// Drops the drag unless Height plus the change stays above MinHeight, e.g. Height 120,
        /// MinHeight 100, change -25 gives 95 and nothing happens; otherwise the raw delta, not the
        /// new height, goes to the host.
        /// </summary>
        void handleResizeHeight(object sender, DragDeltaEventArgs e)
        {
            if (panel.IsMinimized)
                return;

            if (e.VerticalChange == 0)
                return;
            double height = panel.Height + e.VerticalChange;
            if ((height > panel.MinHeight) && (panel.Host != null))
                panel.Host.UpdatePanelVertical(panel.Column, panel.Row, e.VerticalChange, true, panel.IsMaster);
        }
        /// <summary>
        /// Height uses TargetSize and is clamped to the host height only for the MinHeight test;
        /// the raw vertical delta is what gets passed on.
        /// </summary>
        void handleResizeCorner(object sender, DragDeltaEventArgs e)
        {

            if (e.VerticalChange == 0 && e.HorizontalChange == 0)
                return;
            var host = panel.Host;
            double height = panel.TargetSize.Height + e.VerticalChange;
            if (height > host.Height)
                height = host.Height;
            if (e.VerticalChange != 0 && height > panel.MinHeight)
                host.UpdatePanelVertical(panel.Column, panel.Row, e.VerticalChange, true, false);

            // Panel Breite

            double width = panel.TargetSize.Width + e.HorizontalChange;
            // Cap is host width minus 20, minus the previous column's CollectedWidth when Column >
            // 1, minus MinWidth per column to the right; host 1000, Column 1 of 3, MinWidth 100
            // gives 880.
            double requestedWith = 0;
            if (panel.Column > 1)
                requestedWith = host.ColStack[panel.Column - 1].CollectedWidth;
            double allowedWidth = host.Width - 10 - 10 - (requestedWith + ((host.ColStack.Count - panel.Column - 1) * panel.MinWidth));

            if (width > allowedWidth)
                width = allowedWidth;

            // Sends the difference from the current target width as a delta, and only when the
            // capped width is above MinWidth and actually changed.
            if (width > panel.MinWidth & (width != panel.TargetSize.Width))
                host.UpdatePanelHorizontal(panel.Column, width - panel.TargetSize.Width, true);

        }
        /// <summary>
        /// Counts the grips so WPF visits them as children of the adorner.
        /// </summary>
        protected override int VisualChildrenCount
        {
            get
            {
                return visualChildren.Count;
            }
        }
        protected override Visual GetVisualChild(int index)
        {
            return visualChildren[index];
        }
    }
}

/*
 * Adorner over a DragDockPanelHost placing one vertical grip on each boundary between columns,
 * columns - 1 grips for the count passed in. Each grip's Tag holds the number of the column to its
 * right; a drag sends the horizontal delta to UpdatePanelHorizontal for the column to its left,
 * then re-arranges the grips at once. ArrangeOverride sets each grip at the running sum of column
 * widths, vertically centred in the column's visible part.
 */
using System.Collections.Generic;
using System.Linq;
using System.Windows.Media;
using System.Windows;
using System.Windows.Input;
using System.Windows.Documents;
using System.Windows.Controls;
using System.Windows.Controls.Primitives;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class PanelWidthAdorner : Adorner
    {
        DragDockPanelHost host;
        private VisualCollection visualChildren;
        /// <summary>
        /// Kept in creation order, so list index i matches ColStack key i and Tag i + 1.
        /// </summary>
        List<System.Windows.Controls.Primitives.Thumb> Thumbs = new List<Thumb>();
        public PanelWidthAdorner(UIElement AdornedElement, int columns)
            : base(AdornedElement)
        {
            host = (DragDockPanelHost)AdornedElement;
            visualChildren = new VisualCollection(this);
            // One or fewer columns builds no grips.
            for (int i = 1; i < columns; i++)
            {
                buildWidthAdorner(i);
            }

            this.InvalidateArrange();
        }
        protected override Size ArrangeOverride(Size finalSize)
        {
            Rect adornedElementRect = new Rect(finalSize);
            // 1. Widths
            int index = 0;
            double actWidth = 0;
            foreach (Thumb t in Thumbs)
            {
                // A missing column key leaves its grip unarranged, but index still advances.
                if (host.ColStack.ContainsKey(index))
                {
                    // Running sum puts each grip on a column's right edge, e.g. widths 300 and 250
                    // give 300 and 550.
                    actWidth += host.ColStack[index].Width;
                    double scrollOffset = 0;

                    // The ancestor four levels up counts as a ScrollViewer only by exact type
                    // name.
                    UIElement el = VisualTreeHelper.GetParent(host) as UIElement;
                    el = VisualTreeHelper.GetParent(el) as UIElement;
                    el = VisualTreeHelper.GetParent(el) as UIElement;
                    el = VisualTreeHelper.GetParent(el) as UIElement;

                    if (el.GetType().Name == "ScrollViewer")
                        scrollOffset = ((ScrollViewer)el).VerticalOffset;

                    double yOffset = 0;
                    // Column height 800, scroll 200, MasterOffSet 0, thumb 40 give (600 / 2) + 200
                    // - 20 = 480.
                    yOffset = host.ColStack[index].Height - scrollOffset + host.MasterOffSet;
                    yOffset = (yOffset / 2) + scrollOffset - t.ActualHeight / 2;
                    t.Arrange(new Rect(new Point(actWidth - t.ActualWidth / 2, yOffset),
                        new Size(t.ActualWidth, t.ActualHeight)));
                }

                index++;
            }
            return finalSize;
        }
        void buildWidthAdorner(int i)
        {
            Thumb thumbWidth = new ThumbVertical();
            thumbWidth.Tag = i;
            thumbWidth.Cursor = Cursors.SizeWE;
            visualChildren.Add(thumbWidth);
            thumbWidth.DragDelta += handleResizeWidth;
            Thumbs.Add(thumbWidth);
        }
        void handleResizeWidth(object sender, DragDeltaEventArgs e)
        {
            int c = (int)((Thumb)e.Source).Tag;
            // Only shrinking is checked, against the MinWidth of the column's first panel.
            if (host.ColStack[c - 1].Width + e.HorizontalChange < host.ColStack[c - 1].Values.First().MinWidth && e.HorizontalChange < 0)
                return;


            host.UpdatePanelHorizontal(c - 1, e.HorizontalChange, true);
            // Called directly so the grips follow the drag without waiting for a layout pass.
            ArrangeOverride(new Size(host.Width, host.Height));
        }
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

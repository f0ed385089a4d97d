/*
 * Tab strip whose items stand for pages, with a 1-based Page value kept in step with
 * SelectedIndex. Selection changes raise OnPageChange with the new and previous page. Drop
 * hit-tests the mouse against the items and moves a DragDockPanel from its host to the host at the
 * same index in the host's parent ItemsControl, which assumes the two lists line up one to one.
 * UpdatePageWidth gives every item one shared width and then refreshes tooltips for labels that no
 * longer fit.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Input;
using System.Windows.Media;
using Renlarex.Core.Logging;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Interaktionslogik für TabHeader.xaml
    /// </summary>
    public partial class TabHeader
    {
        public static readonly DependencyProperty PageProperty = DependencyProperty.Register("Page", typeof(int), typeof(TabHeader), new UIPropertyMetadata(1));
        public delegate void PageChanged(int Page, int OldPage);
        public event PageChanged OnPageChange;
        /// <summary>
        /// OldPage holds the page last reported through OnPageChange; DropPage is the 1-based
        /// target found by Drop, or -1 when none.
        /// </summary>
        private int OldPage = 1, DropPage = -1;

        public TabHeader()
        {
            InitializeComponent();
        }

        public int Page
        {
            // Resyncs the stored value to SelectedIndex + 1 whenever they differ or the stored
            // value is 0; for example, a stored 1 with SelectedIndex 2 returns 3 and stores 3.
            get
            {
                var Page = (int) GetValue(PageProperty);
                if ((Page == 0) || ((Page - 1) != SelectedIndex))
                {
                    Page = SelectedIndex + 1;
                    SetValue(PageProperty, Page);
                }
                return Page;
            }
            set
            {
                SetValue(PageProperty, value);
                // A value of 0 clears the selection (SelectedIndex -1); a negative value is stored
                // but leaves the selection unchanged until the getter resyncs it.
                if (value >= 0)
                    SelectedIndex = value - 1;
            }
        }

        private void Tab_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            try
            {
                // Handlers get the page reached through the getter, so the reported value is
                // already synced; OldPage only advances if no handler throws.
                OnPageChange?.Invoke(Page, OldPage);
                OldPage = Page;
            }
            catch (Exception exc)
            {
                // Exceptions from handlers are logged here and not rethrown.
                TraceLog.Logger.Error(LogMessageBuilder.CreateExceptionMessage(exc, true));
            }
        }

        public void Clear()
        {
            Items.Clear();
        }

        public void Drop(DragDockPanel panel)
        {
            if (panel == null)
                return;
            DropPage = -1;
            double X;
            // The first item whose horizontal bounds strictly contain the pointer wins; the
            // pointer's vertical position is not checked.
            foreach (ListBoxItem item in Items)
            {
                X = Mouse.GetPosition(item).X;
                if ((X > 0) && (X < item.ActualWidth))
                {
                    DropPage = Items.IndexOf(item) + 1;
                    break;
                }
            }
            if (DropPage < 0)
                return;
            // A drop on the current page only restores the panel's opacity and ends dragging,
            // without moving it.
            if (Page == DropPage)
            {
                panel.Opacity = 1;
                panel.DraggingEnd(panel, 0, 0);
                DropPage = -1;
            }
            else
            {
                var host = panel.Host;
                if (host != null)
                {
                    var hostEvent = new HostEventArgs(EventTyp.DragDropping, DropPage, panel);
                    // A false result from the DragDropping handler cancels the move before
                    // anything is removed.
                    if (!host.SendEvent(hostEvent, this))
                        return;
                    // The source width, plus 20 when a scrollbar shows, is captured now so an
                    // unsized target host can take it.
                    var width = host.Width + (host.HasScrollBar ? 20 : 0);
                    var Animated = host.IsAnimated;
                    // Animation is switched off and DragDropOnOtherPage set only around the
                    // removal, then both are restored, so the panel leaves without its usual
                    // animated rearrangement.
                    host.IsAnimated = false;
                    host.DragDropOnOtherPage = true;
                    host.RemovePanel(panel);
                    host.ResetDraggingPanel();
                    host.DragDropOnOtherPage = false;
                    host.IsAnimated = Animated;
                    var parent = (ItemsControl) host.Parent;
                    if (parent != null)
                    {
                        // The target host is taken from the parent's items by the same index as
                        // the tab item under the pointer.
                        host = (DragDockPanelHost) parent.Items[DropPage - 1];
                        if (host != null)
                        {
                            if (host.Width == 0)
                                host.Width = width;
                            if (host.IsMaximized)
                                host.IsMaximized = false;
                            // The moved panel always lands at row 0, column 0 of the target host.
                            panel.Row = 0;
                            panel.Column = 0;
                            Animated = host.IsAnimated;
                            host.IsAnimated = false;
                            host.AddPanel(panel);
                            host.IsAnimated = Animated;
                            // Setting Page selects the target tab, which raises SelectionChanged
                            // and OnPageChange.
                            Page = DropPage;
                            hostEvent = new HostEventArgs(EventTyp.DragDropped, DropPage, panel);
                            host.SendEvent(hostEvent, this);
                            // Mouse capture is released so the finished drag stops receiving mouse
                            // input.
                            Mouse.Capture(null);
                            host.SetScrollBarSizeChange(host.CheckHasScrollBar());
                        }
                    }
                }
            }
        }

        private void CheckForToolTips()
        {
            foreach (ListBoxItem item in Items)
            {
                if (item.Content is TextBlock)
                {
                    var text = (TextBlock)item.Content;
                    if (CalculateIsTextTrimmed(text))
                    {
                        item.ToolTip = text.Text;
                    }
                    else
                    {
                        item.ToolTip = null;
                    }
                }
            }
        }

        public void UpdatePageWidth(double newWidth)
        {
            if (this != null)
            {
                double requiredwidth = 0, maxwidth = 0;
                TextBlock textBlock;

                foreach (ListBoxItem item in Items)
                {
                    if ((item.Content != null) && (item.Content is System.Windows.Controls.TextBlock))
                    {
                        textBlock = (TextBlock) item.Content;
                        // Required width is the unconstrained text width plus the TextBlock's
                        // horizontal margins plus 31.
                        requiredwidth = GetRequiredTextWidth(textBlock) + textBlock.Margin.Left + textBlock.Margin.Right + 31;
                        maxwidth = Math.Max(requiredwidth, maxwidth);
                    }
                }
                // The widest need is capped at an equal share; for example, newWidth 600 with 3
                // items caps 250 down to 200.
                if (maxwidth > newWidth / Items.Count)
                    maxwidth = newWidth / Items.Count;
                foreach (ListBoxItem item in Items)
                {
                    item.Width = maxwidth;
                }
            }
            // Tooltips are refreshed after every width change because a narrower item may now trim
            // its label.
            CheckForToolTips();
        }

        public double GetSupposedWidth()
        {
            double requiredwidth = 0;
            foreach (ListBoxItem item in Items)
            {
                requiredwidth += item.ActualWidth;
            }

            // A sum of 0, as before layout or with no items, falls back to the control's own
            // ActualWidth.
            if (requiredwidth == 0)
                return ActualWidth;
            else
                return requiredwidth;
        }

        private static double GetRequiredTextWidth(TextBlock textBlock)
        {
            var Fontface = new Typeface(textBlock.FontFamily, textBlock.FontStyle, textBlock.FontWeight, textBlock.FontStretch);
            // Measures the text on one line with the TextBlock's own font settings and the current
            // thread culture.
            var dfText = new FormattedText(textBlock.Text,
                System.Threading.Thread.CurrentThread.CurrentCulture,
                textBlock.FlowDirection,
                Fontface,
               textBlock.FontSize,
               textBlock.Foreground);
            return dfText.Width;
        }

        private static bool CalculateIsTextTrimmed(TextBlock textBlock)
        {
            var Fontface = new Typeface(textBlock.FontFamily, textBlock.FontStyle, textBlock.FontWeight, textBlock.FontStretch);
            var formattedText = new FormattedText(
                textBlock.Text,
                System.Threading.Thread.CurrentThread.CurrentCulture,
                textBlock.FlowDirection,
                Fontface,
                textBlock.FontSize,
                textBlock.Foreground)
            {
                MaxTextWidth = textBlock.ActualWidth
            };

            return formattedText.Height > textBlock.ActualHeight;
        }
    }
}

/*
 * Pages through DragDockPanelHost instances held in ItemsHost, one host per one-based page, and
 * slides between them. OnPageChanged records Page and OldPage, then animates Canvas.Left so the
 * old host leaves and the new one comes in from the side of travel. When the slide ends, the new
 * host is sized to the control and the old one is collapsed. The TabBottom strip MinimizedItems
 * appears while the current host is maximized: host change events show or hide it, its picks
 * maximize the chosen panel, and its restore un-maximizes the host. The current host is kept at
 * the control's width and 30 pixels less than its height.
 */
using System;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using System.Windows.Media.Animation;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Interaction logic for tabcontent.xaml
    /// </summary>
    public partial class TabContent : Grid
    {
        /// <summary>
        /// When set, OnPageChanged still records the new page but skips the slide and the setup of
        /// the tab strip.
        /// </summary>
        bool isBatch = false;

        /// <summary>
        /// Reads and moves the vertical offset of the ScrollViewer found through oScroller.
        /// </summary>
        public double ScrollPosition
        {
            get
            {
                return oScroller.VerticalOffset;
            }
            set { oScroller.ScrollToVerticalOffset(value); }
        }

        private ScrollViewer oScroller
        {
            get
            {
                // The cast expects ItemsHost's template to be applied with a ScrollViewer as its
                // first visual child.
                FrameworkElement oc = (FrameworkElement)VisualTreeHelper.GetChild(ItemsHost, 0);
                return (ScrollViewer)oc;
            }
        }

        public TabContent()
        {
            InitializeComponent();
            // MinimizedItems is the TabBottom strip; its picks and its restore click are routed to
            // the handlers below.
            MinimizedItems.OnPanelSelected += new TabBottom.PanelSelected(MinimizedItems_OnPanelSelected);
            MinimizedItems.OnRestore += new TabBottom.Restore(MinimizedItems_OnRestore);
            this.SizeChanged += new SizeChangedEventHandler(TabContent_SizeChanged);
        }

        void TabContent_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            if (CurrentHost != null)
            {
                // Takes 30 pixels off the height but never goes below this Grid's MinHeight: at
                // 500 high with MinHeight 0 the host gets 470.
                CurrentHost.Height = Math.Max(((Grid)sender).MinHeight, this.ActualHeight - 30);
                CurrentHost.Width = this.ActualWidth;
            }
        }

        void MinimizedItems_OnPanelSelected(DragDockPanel panel)
        {
            // A panel that is already maximized is ignored, so picking the current tab again does
            // nothing.
            if (panel != null && !panel.IsMaximized)
                panel.Maximize();
        }

        void MinimizedItems_OnRestore()
        {
            // Hides the strip here directly, together with un-maximizing the host.
            CurrentHost.IsMaximized = false;
            MinimizedItems.Visibility = Visibility.Collapsed;
        }

        public Boolean IsBatch
        {
            set
            {
                this.isBatch = value;
            }
        }

        public int OldPage
        {
            get;
            set;
        }

        public int Page
        {
            get;
            set;
        }

        public void OnPageChanged(int page, int oldPage)
        {
            OldPage = oldPage;
            Page = page;

            // With no change of page there is no slide; the current host is only made visible.
            if (page == oldPage)
            {
                if (CurrentHost != null)
                    CurrentHost.Visibility = Visibility.Visible;
                return;
            }
            // Batch mode returns here after Page and OldPage are updated, so CurrentHost already
            // points at the new page.
            if(isBatch) return;
            

            DoubleAnimation oShow = new DoubleAnimation();
            DoubleAnimation oFadOut = new DoubleAnimation();
            oFadOut.Completed += new EventHandler(oFadOut_Completed);

            oShow.To = 0;
            // Direction follows travel. For page 3 after 2 at width 800, the old host moves from 0
            // to -800 and the new one from 800 to 0; going back mirrors both.
            oFadOut.To = page > oldPage ? -1 * this.ActualWidth : this.ActualWidth;

            oShow.From = page < oldPage ? -1 * this.ActualWidth : this.ActualWidth;
            oFadOut.From = 0;

            oShow.Duration = new Duration(TimeSpan.FromSeconds(.5));
            oFadOut.Duration = new Duration(TimeSpan.FromSeconds(.5));

            if (CurrentHost != null)
            {
                // Rebuilds the strip from the new host's panels before the slide starts.
                MinimizedItems.Init(CurrentHost);
                CurrentHost.OnHostChange += new HostChange(CurrentHost_Changed);
                LastHost.Visibility = Visibility.Visible;
                CurrentHost.Visibility = Visibility.Visible;
                if (CurrentHost.IsMaximized)
                    MinimizedItems.Visibility = Visibility.Visible;
                else
                    MinimizedItems.Visibility = Visibility.Collapsed;

                LastHost.ChangeAdornersVisibility(true);
                // Both slides run 0.5 seconds on Canvas.Left; oFadOut_Completed finishes the
                // switch once the old host is out.
                CurrentHost.BeginAnimation(Canvas.LeftProperty, oShow);
                LastHost.BeginAnimation(Canvas.LeftProperty, oFadOut);
            }
        }

        void oFadOut_Completed(object sender, EventArgs e)
        {
            // After the slide the old host's adorners are shown and the new host's hidden. The new
            // host is sized to the control, the old host is collapsed, and every child of the new
            // host is set back to full opacity.
            LastHost.ChangeAdornersVisibility(true);
            if (CurrentHost != null)
            {
                CurrentHost.Width = this.ActualWidth;
                CurrentHost.Height = this.ActualHeight - 30;
                CurrentHost.UpdateSize();

                LastHost.Visibility = Visibility.Collapsed;
                CurrentHost.ChangeAdornersVisibility(false);
                foreach (UIElement oElement in CurrentHost.Children)
                {
                    oElement.Opacity = 1;
                }

            }
        }

        void CurrentHost_Changed(object sender, HostEventArgs e)
        {
            if (!this.IsInitialized)
                return;

            // A maximize in a host with more than one panel shows the strip and rebuilds it from
            // the host that raised the event.
            if (e.Typ == EventTyp.Maximized && CurrentHost.IsMaximized && CurrentHost.Children.Count > 1)
            {
                MinimizedItems.Visibility = Visibility.Visible;
                MinimizedItems.Init((DragDockPanelHost)sender);
                return;
            }


            // A restore, a close, or a host down to one panel hides the strip; any other event
            // leaves it as it is.
            if (e.Typ == EventTyp.Restored | e.Typ == EventTyp.Closed | CurrentHost.Children.Count <= 1)
            {
                MinimizedItems.Visibility = Visibility.Collapsed;
                return;
            }
        }

        public DragDockPanelHost CurrentHost
        {
            get
            {
                // The getter also sets a Page below 1 to 1. It returns null for an empty ItemsHost
                // or a Page past the last host.
                if (Page < 1) Page = 1;
                if (ItemsHost.Items.Count == 0) return null;
                if (Page > ItemsHost.Items.Count) return null;

                return (DragDockPanelHost)ItemsHost.Items[Page - 1];
            }
        }

        DragDockPanelHost LastHost
        {
            get
            {
                // There is no bounds check here, so OldPage must lie between 1 and the number of
                // hosts.
                return (DragDockPanelHost)ItemsHost.Items[OldPage - 1];
            }
        }

        public DragDockPanelHost AddHost()
        {
            DragDockPanelHost oPanelHost = new DragDockPanelHost();
            oPanelHost.Height = this.ActualHeight;
            oPanelHost.Width = this.ActualWidth;
            ItemsHost.Items.Add(oPanelHost);
            // Each add resets Page and OldPage to 1.
            Page = 1;
            OldPage = 1;
            oPanelHost.OnHostChange +=new HostChange(CurrentHost_Changed);
            // PageID is the host count after the add, so it is at least 1, and each new host
            // starts Hidden until a page change shows it.
            oPanelHost.PageID = ItemsHost.Items.Count;
            if (oPanelHost.PageID > 0)
                oPanelHost.Visibility = Visibility.Hidden;
            return oPanelHost;
        }

        public System.Windows.Controls.ItemCollection Hosts
        {
            get
            {
                return ItemsHost.Items;
            }
        }

        private void ScrollViewer_ScrollChanged(object sender, ScrollChangedEventArgs e)
        {
            // Only a ScrollViewer tagged RealScroller counts; a Tag that is not a string makes the
            // cast throw, and the event is then ignored.
            if (e.Source.GetType() != typeof(ScrollViewer)) return;
            try
            {
                string tag = (string)((FrameworkElement)e.Source).Tag;
                if (tag != "RealScroller") return;
            }
            catch (Exception) { return; }

            if (CurrentHost != null)
            {
                // Tells the current host whether its content is taller than the viewport: an
                // extent of 900 with a viewport of 600 sets HasScrollBar.
                CurrentHost.HasScrollBar = e.ExtentHeight > e.ViewportHeight;
            }
        }

    }
}

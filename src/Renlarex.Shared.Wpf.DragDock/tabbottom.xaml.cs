/*
 * Shows the panels of a maximized DragDockPanelHost as tabs. TabList holds a run of tabs centred
 * on the maximized panel, as many as fit the width, and TabCombo holds the rest, both kept in host
 * order. Init takes a snapshot of the host's panels and of the maximized panel's index.
 * refreshData, which also runs on every TabList resize, splits that snapshot between the two
 * lists. A pick in either list raises OnPanelSelected. The init flag mutes the selection events
 * the code causes itself, and selfClicked lets the next Init keep the current split after a pick
 * made in TabList.
 */
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Documents;
using System.Windows.Media.Animation;

namespace Renlarex.Shared.Wpf.DragDock
{
    /// <summary>
    /// Interaction logic for tabbottom.xaml
    /// </summary>
    public partial class TabBottom : UserControl
    {
        /// <summary>
        /// Panels shown as tabs in TabList and panels listed in TabCombo. refreshData keeps each
        /// list in the order of items and moves a panel out of one list before adding it to the
        /// other.
        /// </summary>
        ObservableCollection<DragDockPanel> Sichtbare = new ObservableCollection<DragDockPanel>();
        ObservableCollection<DragDockPanel> UnSichtbare = new ObservableCollection<DragDockPanel>();

        public delegate void PanelSelected(DragDockPanel panel);
        public delegate void Restore();

        public event PanelSelected OnPanelSelected;
        public event Restore OnRestore;

        /// <summary>
        /// One-based position of the selected tab in TabList; it is 0 when nothing is selected.
        /// </summary>
        public int Page { get { return TabList.SelectedIndex + 1; } }

        /// <summary>
        /// Index into items of the host's maximized panel; while it is negative refreshData does
        /// nothing.
        /// </summary>
        int selectedIndex = -1;

        public TabBottom()
        {
            InitializeComponent();
        }

        void TabList_SizeChanged(object sender, SizeChangedEventArgs e)
        {
            refreshData();
        }

        bool init = false;
        bool selfClicked = false;
        void Tab_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Selections made by Init or refreshData, such as a new ItemsSource or SelectedItem,
            // arrive while init is true and are not passed on.
            if(init) return;
            if (OnPanelSelected != null && e.AddedItems.Count == 1)
            {
                // Only a pick in TabList sets selfClicked, so the next Init keeps the current
                // lists and the tabs do not shift. A pick in another list leaves it false, and the
                // lists are rebuilt around the new panel.
                if (sender == TabList)
                    selfClicked = true;
                OnPanelSelected((DragDockPanel)e.AddedItems[0]);
            }
        }

        List<DragDockPanel> items;
        public void Init(DragDockPanelHost host)
        {
            init = true;
            if(!selfClicked)
            {
                UnSichtbare.Clear();
                Sichtbare.Clear();

                items = new List<DragDockPanel>();

                // Walks backwards so RemoveAt does not shift children still to be checked; the
                // foreach below then casts every remaining child to DragDockPanel.
                for (int i = host.Children.Count - 1; i >= 0; i--)
                {
                    if (host.Children[i] is Inserter) { host.Children.RemoveAt(i); continue; }
                }

                foreach (DragDockPanel panel in host.Children)
                {
                    items.Add(panel);
                }
            }
            
            if (host.IsMaximized)
            {
                // When selfClicked is set, items is still the snapshot from an earlier Init, so
                // the index is looked up there.
                selectedIndex = items.IndexOf(host.maximizedPanel);
                if (!selfClicked)
                {
                    TabList.ItemsSource = Sichtbare;
                    TabCombo.ItemsSource = UnSichtbare;
                    refreshData();
                }
            }

            selfClicked = false;
            init = false;
        }

        void refreshData()
        {
            if (selectedIndex < 0) return;
            init = true;
            TabList.UpdateLayout();

            // Each tab is counted as 130 pixels wide. At 560 pixels n is 4, and with selectedIndex
            // 5 of 10 panels the window runs from 3 to 6.
            int n = (int)TabList.ActualWidth / 130;
            int startIndex = selectedIndex - n/2;
            int endIndex = selectedIndex + (n-1)/2;
            // Near the start the window is shifted right: selectedIndex 1 with n 4 gives -1..2,
            // which becomes 0..3.
            if (startIndex < 0)
            {
                startIndex = 0;
                endIndex = n - 1;
            }
            // Near the end the window is shifted left and clamped again: with only 3 panels, 0..3
            // becomes -1..2 and then 0..2.
            if (endIndex > (items.Count - 1))
            {
                startIndex -= endIndex - (items.Count - 1);
                endIndex = items.Count - 1;
            }
            if (startIndex < 0)
                startIndex = 0;
            for (var i = 0; i < items.Count; i++)
            {
                DragDockPanel panel = items[i];
                if (panel == null) continue;
                if (i < startIndex | i > endIndex)
                {
                    if (Sichtbare.Contains(panel))
                        Sichtbare.Remove(panel);
                    if (!UnSichtbare.Contains(panel))
                        if (UnSichtbare.Count == 0)
                            UnSichtbare.Add(panel);
                        else
                        {
                            // Finds the first hidden panel that comes after panel i in items and
                            // inserts before it, or appends when there is none, so the combo stays
                            // in host order.
                            int index = 0;
                            while (i >= items.IndexOf(UnSichtbare[index]))
                            {
                                index++;
                                if (index >= UnSichtbare.Count)
                                    break;
                            }
                            UnSichtbare.Insert(index, panel);
                        }
                }
                else
                {
                    if (UnSichtbare.Contains(panel))
                        UnSichtbare.Remove(panel);
                    if (!Sichtbare.Contains(panel))
                    {
                        // Counts the visible panels that come before this one in items, which
                        // gives its place in the ordered tab list.
                        var index = 0;
                        foreach (DragDockPanel panel1 in Sichtbare)
                        {
                            if (items.IndexOf(panel) > items.IndexOf(panel1))
                                index++;
                        }
                        Sichtbare.Insert(index, panel);
                    }
                }
            }

            // The combo is shown only when some panels fall outside the window.
            TabCombo.Visibility = UnSichtbare.Count > 0 ? Visibility.Visible : Visibility.Collapsed;
            // The maximized panel always falls inside the window, because startIndex never goes
            // above selectedIndex and endIndex never goes below it.
            TabList.SelectedItem = items[selectedIndex];
            init = false;
        }

        bool FilterTabList(object o)
        {
            return true;
        }

        /// <summary>
        /// OnRestore carries no arguments; TabContent handles it by un-maximizing its current host.
        /// </summary>
        void RestoreClick(object sender, RoutedEventArgs e)
        {
            if (OnRestore != null)
                OnRestore();
        }
    }
}

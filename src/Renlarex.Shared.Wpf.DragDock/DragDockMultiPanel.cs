/*
 * A panel that groups other DragDockPanel instances as tabs of the TabControl named PART_Tabs in
 * its template. AttachPanel adds a panel to Panels and sizes it to this panel less the tab chrome
 * (10 wide, 50 high), and the constructor taking a panel grows by the same amounts. When the tab
 * control's selection changes, SelectionChanged hides every other panel, records SelectedPanel and
 * reruns OnApplyTemplate, which sets the header button visibilities from the selected panel's
 * content type. SelectPanel starts that path by setting the tab's selected item.
 */
using System;
using System.Collections.ObjectModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;

namespace Renlarex.Shared.Wpf.DragDock
{
    public class DragDockMultiPanel : DragDockPanel
    {
        /// <summary>
        /// The template's TabControl, null until OnApplyTemplate or SelectPanel fetches it, so
        /// DetachPanel skips its layout pass before then.
        /// </summary>
        private TabControl tab;
        /// <summary>
        /// Child panels in tab order; Init assigns a fresh empty collection on every construction.
        /// </summary>
        public static readonly DependencyProperty PanelsProperty = DependencyProperty.Register("Panels", typeof(ObservableCollection<DragDockPanel>), typeof(DragDockMultiPanel));
        public ObservableCollection<DragDockPanel> Panels
        {
            get => (ObservableCollection<DragDockPanel>)GetValue(PanelsProperty);
            set => SetValue(PanelsProperty, value);
        }

        /// <summary>
        /// Written only inside this class: set by SelectionChanged and cleared by DetachPanel when
        /// its panel is removed.
        /// </summary>
        public static readonly DependencyProperty SelectedPanelProperty = DependencyProperty.Register("SelectedPanel", typeof(DragDockPanel), typeof(DragDockPanelHost));
        public DragDockPanel SelectedPanel
        {
            get => (DragDockPanel)GetValue(SelectedPanelProperty);
            private set => SetValue(SelectedPanelProperty, value);
        }

        public static readonly DependencyProperty SelectedIndexProperty = DependencyProperty.Register("SelectedIndex", typeof(int), typeof(DragDockMultiPanel), new UIPropertyMetadata(0));
        /// <summary>
        /// This and the four visibility properties below it are driven by
        /// SetTemplateVisibilityBinding, whose binding replaces any value a caller set directly.
        /// </summary>
        public static readonly DependencyProperty PanelIconVisibilityProperty = DependencyProperty.Register("PanelIconVisibility", typeof(Visibility), typeof(DragDockMultiPanel));
        public Visibility PanelIconVisibility
        {
            get => (Visibility)GetValue(PanelIconVisibilityProperty);
            set => SetValue(PanelIconVisibilityProperty, value);
        }

        public static readonly DependencyProperty PanelTitleVisibilityProperty = DependencyProperty.Register("PanelTitleVisibility", typeof(Visibility), typeof(DragDockMultiPanel));
        public Visibility PanelTitleVisibility
        {
            get => (Visibility)GetValue(PanelTitleVisibilityProperty);
            set => SetValue(PanelTitleVisibilityProperty, value);
        }

        public static readonly DependencyProperty PanelSwitchVisibilityProperty = DependencyProperty.Register("PanelSwitchVisibility", typeof(Visibility), typeof(DragDockMultiPanel));
        public Visibility PanelSwitchVisibility
        {
            get => (Visibility)GetValue(PanelSwitchVisibilityProperty);
            set => SetValue(PanelSwitchVisibilityProperty, value);
        }

        public static readonly DependencyProperty PanelPropertyVisibilityProperty = DependencyProperty.Register("PanelPropertyVisibility", typeof(Visibility), typeof(DragDockMultiPanel));
        public Visibility PanelPropertyVisibility
        {
            get => (Visibility)GetValue(PanelPropertyVisibilityProperty);
            set => SetValue(PanelPropertyVisibilityProperty, value);
        }

        public static readonly DependencyProperty PanelRefreshVisibilityProperty = DependencyProperty.Register("PanelRefreshVisibility", typeof(Visibility), typeof(DragDockMultiPanel));
        public Visibility PanelRefreshVisibility
        {
            get => (Visibility)GetValue(PanelRefreshVisibilityProperty);
            set => SetValue(PanelRefreshVisibilityProperty, value);
        }

        public static readonly DependencyProperty PanelSeperatorVisibilityProperty = DependencyProperty.Register("PanelSeperatorVisibility", typeof(Visibility), typeof(DragDockMultiPanel));
        public Visibility PanelSeperatorVisibility
        {
            get => (Visibility)GetValue(PanelSeperatorVisibilityProperty);
            set => SetValue(PanelSeperatorVisibilityProperty, value);
        }

        /// <summary>
        /// While true, SelectionChanged ignores every event, so selection changes made during that
        /// time change neither hidden state nor SelectedPanel.
        /// </summary>
        public bool IsMaximizing { get; set; }
        public DragDockMultiPanel() : base(Guid.NewGuid())
        {
            Init();
        }

        /// <summary>
        /// Host is assigned before Init and before SetSize, which is passed Host. Example: a 300 by
        /// 200 panel gives a 310 by 250 multi panel, and AttachPanel later sizes the panel back to
        /// 300 by 200.
        /// </summary>
        public DragDockMultiPanel(DragDockPanel panel, DragDockPanelHost host) : base(Guid.NewGuid())
        {
            Host = host;
            Init();

            Title = "Multi Panel";
            Icon = panel.Icon;
            Column = panel.Column;
            Row = panel.Row;

            // just use same heights
            // then add possible new heights for the tab area
            SetSize(panel.Width + 10, panel.Height + 50, Host);
        }

        /// <summary>
        /// DefaultStyleKey selects the style for this type, whose template supplies PART_Tabs; both
        /// constructors run this.
        /// </summary>
        private void Init()
        {            
            DefaultStyleKey = typeof(DragDockMultiPanel);
            Panels = new ObservableCollection<DragDockPanel>();
        }

        /// <summary>
        /// Null is ignored. Only IsInMultiPanel is reset; the panel's MultiPanel reference and
        /// Visibility are left as they were.
        /// </summary>
        public void DetachPanel(DragDockPanel panel)
        {
            if (panel is null)
            {
                return;
            }

            // Cleared before removal so SelectedPanel never refers to a panel no longer in Panels.
            if (SelectedPanel == panel)
            {
                SelectedPanel = null;
            }

            Panels.Remove(panel);

            if (tab != null) { tab.UpdateLayout(); }

            panel.IsInMultiPanel = false;
        }

        /// <summary>
        /// Null is ignored, and Host must be set because it is read without a check. Adding a panel
        /// already present adds it again, since ObservableCollection allows duplicates.
        /// </summary>
        public void AttachPanel(DragDockPanel panel)
        {
            if (panel is null)
            {
                return;
            }

            Panels.Add(panel);
            panel.IsInMultiPanel = true;
            panel.MultiPanel = this;

            // Animation is switched off so the resize below takes effect at once, then the
            // previous setting is restored.
            bool animated = Host.IsAnimated;
            Host.IsAnimated = false;

            // Takes off the same 10 and 50 that the panel constructor added, leaving room for the
            // tab strip and header.
            panel.SetSize(Width - 10, Height - 50, Host);

            Host.IsAnimated = animated;

            panel.UpdateLayout();

            panel.Visibility = Visibility.Visible;
        }

        /// <summary>
        /// SelectionChanged bubbles, so this handler also receives selections from nested
        /// selectors; the checks below keep only tab changes that select a DragDockPanel.
        /// </summary>
        public void SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // if currently animating then don't execute next code block as it turns out the panel being animated has an event fired for it - this causes some problems like not updating the correct grid size etc. with the matrix tranform during the animation
            if (IsMaximizing)
            {
                return;
            }

            if (e.AddedItems.Count == 0)
            {
                return;
            }

            // check its the tabcontrol and not another control - as this event is bubbling event its gets triggered when poperty grids and others called
            if (e.OriginalSource.GetType().Name != "TabControl")
            {
                return;
            }

            // The exact name test rejects subclasses too, so selecting a DragDockMultiPanel tab
            // changes nothing.
            if (e.AddedItems[0].GetType().Name != "DragDockPanel")
            {
                return;
            }

            // Each panel's position is compared with the selected index, so only the matching
            // panel stays shown.
            var selectedPanel = Panels.IndexOf((DragDockPanel)e.AddedItems[0]);
            int i = 0;
            foreach (var panel in Panels)
            {
                panel.IsHidden = i != selectedPanel;
                i++;
            }

            SelectedPanel = Panels[selectedPanel];

            // Called directly to fetch the tab again and rerun PanelContentSwitch for the new
            // selection.
            OnApplyTemplate();
        }

        /// <summary>
        /// Setting SelectedItem raises SelectionChanged, which does the hiding and recording;
        /// selecting the item that is already selected raises nothing.
        /// </summary>
        public void SelectPanel(DragDockPanel panel)
        {
            // the selected item of the tab control is set directly, which then triggers the Selection Changed event
            tab = (TabControl)GetTemplateChild("PART_Tabs");

            tab.SelectedItem = panel;
        }

        public override void OnApplyTemplate()
        {
            // PanelContentSwitch reads SelectedPanel, so this applies the header layout for
            // whatever is selected now.
            tab = (TabControl)GetTemplateChild("PART_Tabs");

            PanelContentSwitch(SelectedPanel);
        }

        /// <summary>
        /// Chooses header buttons by the runtime type name of the panel's content: the two named
        /// views show only the title, and any other content shows every button. A null panel leaves
        /// the visibilities unchanged and returns true; false is returned only if an exception with
        /// a non-empty message is caught.
        /// </summary>
        private bool PanelContentSwitch(DragDockPanel panel)
        {
            bool returnValue = true;
            try
            {
                if (panel != null)
                {
                    switch (panel.Content.GetType().Name)
                    {
                        case "DataEditPageView":
                        case "SelectionPartPageView":
                            SetTemplateVisibilityBinding(PanelIconVisibilityProperty, Visibility.Collapsed);
                            SetTemplateVisibilityBinding(PanelTitleVisibilityProperty, Visibility.Visible);
                            SetTemplateVisibilityBinding(PanelRefreshVisibilityProperty, Visibility.Collapsed);
                            SetTemplateVisibilityBinding(PanelPropertyVisibilityProperty, Visibility.Collapsed);
                            SetTemplateVisibilityBinding(PanelSeperatorVisibilityProperty, Visibility.Collapsed);
                            break;
                        default:
                            SetTemplateVisibilityBinding(PanelIconVisibilityProperty, Visibility.Visible);
                            SetTemplateVisibilityBinding(PanelTitleVisibilityProperty, Visibility.Visible);
                            SetTemplateVisibilityBinding(PanelRefreshVisibilityProperty, Visibility.Visible);
                            SetTemplateVisibilityBinding(PanelPropertyVisibilityProperty, Visibility.Visible);
                            SetTemplateVisibilityBinding(PanelSeperatorVisibilityProperty, Visibility.Visible);
                            break;
                    }
                }
            }

            catch (Exception ex)
            {
                if (!string.IsNullOrEmpty(ex.Message))
                {
                    returnValue = false;
                }
            }

            return returnValue;
        }

        /// <summary>
        /// Binds the property to the Visibility of a new standalone FrameworkElement holding vis,
        /// so the property takes that fixed value. Each call replaces the binding from the previous
        /// call for the same property.
        /// </summary>
        private bool SetTemplateVisibilityBinding(DependencyProperty Property, Visibility vis)
        {
            bool returnValue = true; 
            try
            {
                Binding binding = new Binding();
                binding.Source = new FrameworkElement() { Visibility = vis };
                binding.UpdateSourceTrigger = UpdateSourceTrigger.PropertyChanged;
                binding.Path = new PropertyPath("Visibility");
                SetBinding(Property, binding);
            }

            catch (Exception ex)
            {
                if (!string.IsNullOrEmpty(ex.Message))
                {
                    returnValue = false;
                }
            }

            return returnValue;
        }

    }

}

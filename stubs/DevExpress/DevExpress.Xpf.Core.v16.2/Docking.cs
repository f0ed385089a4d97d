// Stand-in for DevExpress.Xpf.Docking, DevExpress.Xpf.Docking.Base, .Platform, .VisualElements and
// DevExpress.Xpf.Layout.Core (DevExpress WPF 16.2 dock layout manager): the manager with its layout
// root, hidden items and closed panels, the layout items and groups with their dependency properties,
// fixed items, context menus, the layout and dock controllers (activate, hide, close, find panels), the
// layout view with its overridable factory methods and UI service listeners, naming helpers and the
// event arguments of the manager's events. Items are kept in their groups; no docking, dragging or
// drawing happens here, and the manager raises none of its events.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;
using DevExpress.Xpf.Docking.Base;
using DevExpress.Xpf.Layout.Core;

namespace DevExpress.Xpf.Layout.Core
{
    public interface IUIElement { }
    public interface ILayoutElement { }
    public interface IView { }
}

namespace DevExpress.Xpf.Docking
{
    /// <summary>
    /// Only NoBorder and GroupBox here; the library's GroupBorderStyle also has Group and Tabbed.
    /// </summary>
    public enum GroupBorderStyle { NoBorder, GroupBox }

    public class BaseLayoutItem : HeaderedContentControl
    {
        public bool IsActive
        {
            get { return (bool)GetValue(IsActiveProperty); }
            set { SetValue(IsActiveProperty, value); }
        }

        public DependencyObject LogicalParent { get { return Parent; } }
        /// <summary>
        /// AllowClose is a plain property here, so it neither reads nor writes AllowCloseProperty;
        /// in the library AllowClose wraps that dependency property, and Caption is a dependency
        /// property too.
        /// </summary>
        public bool AllowClose { get; set; }
        public object Caption { get; set; }
        public string CaptionFormat { get; set; }

        public DockLayoutManager GetDockLayoutManager()
        {
            return DockLayoutManager.GetDockLayoutManager(this);
        }

        public static readonly DependencyProperty IsActiveProperty = Register("IsActive", typeof(bool), false);
        public static readonly DependencyProperty ShowCaptionProperty = Register("ShowCaption", typeof(bool), true);
        public static new readonly DependencyProperty MarginProperty = Register("Margin", typeof(Thickness), new Thickness());
        public static readonly DependencyProperty CustomizationCaptionProperty = Register("CustomizationCaption", typeof(object), null);
        public static readonly DependencyProperty AllowSelectionProperty = Register("AllowSelection", typeof(bool), true);
        public static readonly DependencyProperty AllowRenameProperty = Register("AllowRename", typeof(bool), true);
        public static readonly DependencyProperty AllowMoveProperty = Register("AllowMove", typeof(bool), true);
        public static readonly DependencyProperty AllowHideProperty = Register("AllowHide", typeof(bool), true);
        public static readonly DependencyProperty AllowFloatProperty = Register("AllowFloat", typeof(bool), true);
        public static readonly DependencyProperty AllowDragProperty = Register("AllowDrag", typeof(bool), true);
        public static readonly DependencyProperty AllowDockProperty = Register("AllowDock", typeof(bool), true);
        public static readonly DependencyProperty AllowContextMenuProperty = Register("AllowContextMenu", typeof(bool), true);
        public static readonly DependencyProperty AllowCloseProperty = Register("AllowClose", typeof(bool), true);
        public static readonly DependencyProperty AllowActivateProperty = Register("AllowActivate", typeof(bool), true);

        private static DependencyProperty Register(string name, Type type, object defaultValue)
        {
            return DependencyProperty.Register(name, type, typeof(BaseLayoutItem), new FrameworkPropertyMetadata(defaultValue));
        }

        public bool ShowCaption
        {
            get { return (bool)GetValue(ShowCaptionProperty); }
            set { SetValue(ShowCaptionProperty, value); }
        }

        public object CustomizationCaption
        {
            get { return GetValue(CustomizationCaptionProperty); }
            set { SetValue(CustomizationCaptionProperty, value); }
        }

        public LayoutGroup Parent { get; internal set; }
    }

    public class BaseLayoutItemCollection : ObservableCollection<BaseLayoutItem>
    {
        private readonly LayoutGroup _owner;

        public BaseLayoutItemCollection(LayoutGroup owner)
        {
            _owner = owner;
        }

        protected override void InsertItem(int index, BaseLayoutItem item)
        {
            base.InsertItem(index, item);
            item.Parent = _owner;
        }

        protected override void RemoveItem(int index)
        {
            this[index].Parent = null;
            base.RemoveItem(index);
        }
    }

    [ContentProperty("Items")]
    public class LayoutGroup : BaseLayoutItem
    {
        public static readonly DependencyProperty ItemHeaderTemplateProperty =
            DependencyProperty.Register("ItemHeaderTemplate", typeof(DataTemplate), typeof(LayoutGroup), new FrameworkPropertyMetadata(null));
        public DataTemplate ItemHeaderTemplate { get { return (DataTemplate)GetValue(ItemHeaderTemplateProperty); } set { SetValue(ItemHeaderTemplateProperty, value); } }

        public BaseLayoutItem this[int index] { get { return Items[index]; } }
        public void Add(BaseLayoutItem item) { Items.Add(item); }
        public bool Remove(BaseLayoutItem item) { return Items.Remove(item); }
        public int GetChildrenCount() { return Items.Count; }
        public GridLength ItemHeight { get; set; }
        /// <summary>
        /// SelectedTabIndex and SelectedItem are separate plain properties here, and setting one
        /// leaves the other as it was; in the library they are dependency properties kept in step.
        /// </summary>
        public int SelectedTabIndex { get; set; }
        public BaseLayoutItem SelectedItem { get; set; }
        public IEnumerable<BaseLayoutItem> VisiblePages { get { return Items.Where(i => i.Visibility == Visibility.Visible); } }
        /// <summary>
        /// Neither event is raised anywhere here, while the library raises them as the group's
        /// layout or selected tab changes.
        /// </summary>
        public event EventHandler LayoutChanged;
        public event RoutedEventHandler SelectedItemChanged;

        public static readonly DependencyProperty OrientationProperty =
            DependencyProperty.Register("Orientation", typeof(Orientation), typeof(LayoutGroup), new FrameworkPropertyMetadata(Orientation.Horizontal));
        public static readonly DependencyProperty GroupBorderStyleProperty =
            DependencyProperty.Register("GroupBorderStyle", typeof(GroupBorderStyle), typeof(LayoutGroup), new FrameworkPropertyMetadata(GroupBorderStyle.NoBorder));
        public static readonly DependencyProperty DockItemIntervalProperty =
            DependencyProperty.Register("DockItemInterval", typeof(double), typeof(LayoutGroup), new FrameworkPropertyMetadata(0.0));
        public static readonly DependencyProperty DestroyOnClosingChildrenProperty =
            DependencyProperty.Register("DestroyOnClosingChildren", typeof(bool), typeof(LayoutGroup), new FrameworkPropertyMetadata(true));
        public static readonly DependencyProperty TabContentCacheModeProperty =
            DependencyProperty.Register("TabContentCacheMode", typeof(object), typeof(LayoutGroup), new FrameworkPropertyMetadata(null));

        public LayoutGroup()
        {
            Items = new BaseLayoutItemCollection(this);
        }

        public BaseLayoutItemCollection Items { get; private set; }

        public Orientation Orientation
        {
            get { return (Orientation)GetValue(OrientationProperty); }
            set { SetValue(OrientationProperty, value); }
        }
    }

    public class DocumentGroup : LayoutGroup
    {
        public static readonly DependencyProperty TabsHorizontalAlignmentProperty =
            DependencyProperty.Register("TabsHorizontalAlignment", typeof(HorizontalAlignment), typeof(DocumentGroup), new FrameworkPropertyMetadata(HorizontalAlignment.Stretch));
        public static readonly DependencyProperty ShowTabForSinglePageProperty =
            DependencyProperty.Register("ShowTabForSinglePage", typeof(bool), typeof(DocumentGroup), new FrameworkPropertyMetadata(true));
        public HorizontalAlignment TabsHorizontalAlignment { get { return (HorizontalAlignment)GetValue(TabsHorizontalAlignmentProperty); } set { SetValue(TabsHorizontalAlignmentProperty, value); } }
        public bool ShowTabForSinglePage { get { return (bool)GetValue(ShowTabForSinglePageProperty); } set { SetValue(ShowTabForSinglePageProperty, value); } }
    }
    public class ContentItem : BaseLayoutItem { }
    public class LayoutPanel : ContentItem {
        public string BindableName { get; set; }
        public LayoutGroup Layout { get; set; }
 }
    public class DocumentPanel : LayoutPanel { }
    public class LayoutControlItem : ContentItem { }
    public class FixedItem : BaseLayoutItem { }
    public class LabelItem : FixedItem { }

    /// <summary>
    /// Only InsideGroup here; the library's MoveType also has other placements.
    /// </summary>
    public enum MoveType
    { InsideGroup }

    /// <summary>
    /// Only Close and Restore here; the library's DockOperation also has others, such as Float and
    /// Hide.
    /// </summary>
    public enum DockOperation
    { Close, Restore }

    public interface IDockController
    {
        bool Activate(BaseLayoutItem item);
        bool Activate(BaseLayoutItem item, bool focus);
        bool Close(BaseLayoutItem item);
        bool RemovePanel(LayoutPanel panel);
        LayoutPanel[] GetPanels(bool includeClosed);
    }

    public interface ILayoutController
    {
        BaseLayoutItem ActiveItem { get; }
        bool Activate(BaseLayoutItem item);
        bool Group(BaseLayoutItem[] items);
        bool Hide(BaseLayoutItem item);
        bool Rename(BaseLayoutItem item);
        bool Move(BaseLayoutItem item, BaseLayoutItem target, MoveType type, int insertIndex);
        bool Ungroup(LayoutGroup group);
    }

    public class LayoutController : ILayoutController, IDockController
    {
        public BaseLayoutItem ActiveItem { get; private set; }

        /// <summary>
        /// Only records the item, and the focus argument of the other overload is ignored: nothing
        /// gets focus and DockItemActivated is not raised, unlike the library.
        /// </summary>
        public bool Activate(BaseLayoutItem item)
        {
            ActiveItem = item;
            return true;
        }

        public bool Activate(BaseLayoutItem item, bool focus) { return Activate(item); }

        /// <summary>Starts editing the item's caption; nothing is shown here.</summary>
        public bool Rename(BaseLayoutItem item) { return item != null; }

        public bool Close(BaseLayoutItem item)
        {
            // Only collapses the item: a panel is not moved to ClosedPanels, and neither
            // DockOperationStarting nor DockOperationCompleted is raised, both of which the
            // library's Close does.
            item.Visibility = Visibility.Collapsed;
            return true;
        }

        public bool RemovePanel(LayoutPanel panel)
        {
            return panel.Parent != null && panel.Parent.Remove(panel);
        }

        /// <summary>The panels below the manager's layout root (closed ones too when includeClosed).</summary>
        public LayoutPanel[] GetPanels(bool includeClosed)
        {
            var result = new List<LayoutPanel>();
            // Only the tree under LayoutRoot is searched, and includeClosed adds the collapsed
            // panels found there rather than the ClosedPanels list; the library also looks in
            // floating and auto-hide groups and in closed panels.
            Collect(Container.LayoutRoot, includeClosed, result);
            return result.ToArray();
        }

        private static void Collect(LayoutGroup group, bool includeClosed, List<LayoutPanel> result)
        {
            if (group == null) return;
            foreach (BaseLayoutItem item in group.Items)
            {
                var panel = item as LayoutPanel;
                if (panel != null && (includeClosed || panel.Visibility == Visibility.Visible)) result.Add(panel);
                Collect(item as LayoutGroup, includeClosed, result);
            }
        }

        /// <summary>
        /// Group, Move and Ungroup change nothing and return false here, where the library regroups
        /// or moves the items.
        /// </summary>
        public bool Group(BaseLayoutItem[] items) { return false; }
        /// <summary>
        /// Only collapses the item; the library's Hide moves a panel into an auto-hide group.
        /// </summary>
        public bool Hide(BaseLayoutItem item) { item.Visibility = Visibility.Collapsed; return true; }

        public bool Move(BaseLayoutItem item, BaseLayoutItem target, MoveType type, int insertIndex)
        {
            return false;
        }

        public bool Ungroup(LayoutGroup group) { return false; }

        public LayoutController(DockLayoutManager container)
        {
            Container = container;
        }

        public DockLayoutManager Container { get; private set; }

        protected virtual ReadOnlyCollection<BaseLayoutItem> CreateFixedItemsCollection()
        {
            return new ReadOnlyCollection<BaseLayoutItem>(new List<BaseLayoutItem>());
        }
    }

    public interface ILayoutAdapter
    {
        string Resolve(DockLayoutManager owner, object viewModel);
    }

    [ContentProperty("LayoutRoot")]
    public class DockLayoutManager : Control
    {
        public void BeginUpdate() { }
        public void EndUpdate() { }
        private readonly List<BaseLayoutItem> _hiddenItems = new List<BaseLayoutItem>();
        private readonly List<LayoutPanel> _closedPanels = new List<LayoutPanel>();
        public List<BaseLayoutItem> HiddenItems { get { return _hiddenItems; } }
        public List<LayoutPanel> ClosedPanels { get { return _closedPanels; } }
        public bool AutoDestroyFloatWindows { get; set; }

        public bool AllowCustomization
        {
            get { return (bool)GetValue(AllowCustomizationProperty); }
            set { SetValue(AllowCustomizationProperty, value); }
        }

        /// <summary>Every layout item below the layout root.</summary>
        public List<BaseLayoutItem> GetItems()
        {
            var result = new List<BaseLayoutItem>();
            var pending = new Stack<LayoutGroup>();
            if (LayoutRoot != null) pending.Push(LayoutRoot);
            while (pending.Count > 0)
            {
                foreach (BaseLayoutItem item in pending.Pop().Items)
                {
                    result.Add(item);
                    var group = item as LayoutGroup;
                    if (group != null) pending.Push(group);
                }
            }
            return result;
        }

        /// <summary>
        /// Both are empty here, so no customization window opens and IsCustomizationChanged is not
        /// raised, as it is in the library.
        /// </summary>
        public void BeginCustomization() { }
        public void EndCustomization() { }

        public static readonly DependencyProperty FloatingModeProperty =
            DependencyProperty.Register("FloatingMode", typeof(object), typeof(DockLayoutManager), new FrameworkPropertyMetadata(null));
        public static readonly DependencyProperty DockingStyleProperty =
            DependencyProperty.Register("DockingStyle", typeof(object), typeof(DockLayoutManager), new FrameworkPropertyMetadata(null));
        public static readonly DependencyProperty ClosedPanelsBarVisibilityProperty =
            DependencyProperty.Register("ClosedPanelsBarVisibility", typeof(object), typeof(DockLayoutManager), new FrameworkPropertyMetadata(null));
        public static readonly DependencyProperty AllowDocumentSelectorProperty =
            DependencyProperty.Register("AllowDocumentSelector", typeof(bool), typeof(DockLayoutManager), new FrameworkPropertyMetadata(true));
        public static readonly DependencyProperty AllowCustomizationProperty =
            DependencyProperty.Register("AllowCustomization", typeof(bool), typeof(DockLayoutManager), new FrameworkPropertyMetadata(true));
        private static readonly DependencyProperty DockLayoutManagerProperty =
            DependencyProperty.RegisterAttached("DockLayoutManager", typeof(DockLayoutManager), typeof(DockLayoutManager), new FrameworkPropertyMetadata(null, FrameworkPropertyMetadataOptions.Inherits));

        private LayoutGroup _layoutRoot;

        private ILayoutController _layoutController;

        public DockLayoutManager()
        {
            SetValue(DockLayoutManagerProperty, this);
        }

        /// <summary>
        /// Both are empty: nothing is written to or read from the stream, while the library
        /// serializes the whole layout.
        /// </summary>
        public void SaveLayoutToStream(System.IO.Stream stream) { }
        public void RestoreLayoutFromStream(System.IO.Stream stream) { }

        public ILayoutController LayoutController
        {
            get { return _layoutController ?? (_layoutController = CreateLayoutController()); }
        }

        public IDockController DockController
        {
            get { return (IDockController)LayoutController; }
        }

        /// <summary>
        /// LayoutRoot is a plain field, and its groups are not added to the manager's logical tree,
        /// so items below it do not inherit DockLayoutManagerProperty and get null from
        /// GetDockLayoutManager; in the library every item in the layout resolves its manager.
        /// </summary>
        public LayoutGroup LayoutRoot
        {
            get { return _layoutRoot; }
            set { _layoutRoot = value; }
        }

        /// <summary>The manager that hosts the element (inherited down the element tree), or null.</summary>
        public static DockLayoutManager GetDockLayoutManager(DependencyObject obj)
        {
            return (DockLayoutManager)obj.GetValue(DockLayoutManagerProperty);
        }

        protected virtual void OnDispose() { }
        protected virtual IView CreateLayoutView(IUIElement element) { return null; }
        protected virtual ILayoutController CreateLayoutController() { return new LayoutController(this); }

        public event LayoutItemEndRenamingEventHandler LayoutItemEndRenaming;
        public event IsCustomizationChangedEventHandler IsCustomizationChanged;
        public event DockItemActivatedEventHandler DockItemActivated;
        public event RequestUniqueNameEventHandler RequestUniqueName;
        public event ShowingMenuEventHandler ShowingMenu;
        public event LayoutItemMovedEventHandler LayoutItemMoved;
        public event LayoutItemRestoredEventHandler LayoutItemRestored;
        public event LayoutItemHiddenEventHandler LayoutItemHidden;
        public event LayoutItemSelectionChangingEventHandler LayoutItemSelectionChanging;
        public event DockItemDockingEventHandler DockItemEndDocking;
        public event DockOperationStartingEventHandler DockOperationStarting;
        public event DockOperationCompletedEventHandler DockOperationCompleted;
    }
}

namespace DevExpress.Xpf.Docking.Base
{
    public class LayoutItemEndRenamingEventArgs : RoutedEventArgs
    {
        public string NewCaption { get; set; }
        public BaseLayoutItem Item { get; set; }
    }

    public delegate void LayoutItemEndRenamingEventHandler(object sender, LayoutItemEndRenamingEventArgs e);

    public class ItemEventArgs : RoutedEventArgs
    {
        public BaseLayoutItem Item { get; set; }
    }

    public class ItemCancelEventArgs : ItemEventArgs
    {
        public bool Cancel { get; set; }
    }

    public class IsCustomizationChangedEventArgs : RoutedEventArgs
    {
        public bool Value { get; set; }
    }

    public delegate void IsCustomizationChangedEventHandler(object sender, IsCustomizationChangedEventArgs e);

    public class DockItemActivatedEventArgs : RoutedEventArgs
    {
        public BaseLayoutItem Item { get; set; }
        public BaseLayoutItem OldItem { get; set; }
    }

    public delegate void DockItemActivatedEventHandler(object sender, DockItemActivatedEventArgs ea);

    public class RequestUniqueNameEventArgs : ItemEventArgs
    {
        public string Name { get; set; }
        public DependencyObject[] Targets { get; set; }
    }

    public delegate void RequestUniqueNameEventHandler(object sender, RequestUniqueNameEventArgs ea);

    public class BaseLayoutElementMenu : DevExpress.Xpf.Bars.PopupMenu
    {
    }

    public class ItemContextMenu : BaseLayoutElementMenu
    {
    }

    public class ShowingMenuEventArgs : RoutedEventArgs
    {
        public BaseLayoutElementMenu Menu { get; set; }
        public bool Show { get; set; }
        public UIElement TargetElement { get; set; }
        public DevExpress.Xpf.Bars.BarManagerActionCollection ActionList { get; set; }
    }

    public delegate void ShowingMenuEventHandler(object sender, ShowingMenuEventArgs e);

    public class LayoutItemMovedEventArgs : ItemEventArgs { }
    public delegate void LayoutItemMovedEventHandler(object sender, LayoutItemMovedEventArgs e);

    public class LayoutItemRestoredEventArgs : ItemEventArgs { }
    public delegate void LayoutItemRestoredEventHandler(object sender, LayoutItemRestoredEventArgs e);

    public class LayoutItemHiddenEventArgs : ItemEventArgs { }
    public delegate void LayoutItemHiddenEventHandler(object sender, LayoutItemHiddenEventArgs e);

    public class LayoutItemSelectionChangingEventArgs : ItemCancelEventArgs { }
    public delegate void LayoutItemSelectionChangingEventHandler(object sender, LayoutItemSelectionChangingEventArgs e);

    public class DockItemDockingEventArgs : ItemCancelEventArgs
    {
        public BaseLayoutItem DockTarget { get; set; }
    }
    public delegate void DockItemDockingEventHandler(object sender, DockItemDockingEventArgs e);

    public class DockOperationStartingEventArgs : ItemCancelEventArgs
    {
        public DockOperation DockOperation { get; set; }
    }
    public delegate void DockOperationStartingEventHandler(object sender, DockOperationStartingEventArgs e);

    public class DockOperationCompletedEventArgs : ItemEventArgs
    {
        public DockOperation DockOperation { get; set; }
    }
    public delegate void DockOperationCompletedEventHandler(object sender, DockOperationCompletedEventArgs e);
}

namespace DevExpress.Xpf.Docking.Platform
{
    using DevExpress.Xpf.Layout.Core;

    /// <summary>
    /// ContextAction and DropType have no members here, unlike the library's enums, so only their
    /// default values exist.
    /// </summary>
    public enum ContextAction { }
    public enum DropType { }

    public interface IDockLayoutElement : ILayoutElement
    {
        BaseLayoutItem Item { get; }
    }

    /// <summary>Where a dragged element would be dropped; nothing is dragged here, so there is no target.</summary>
    public class DockLayoutElementDragInfo
    {
        public DockLayoutElementDragInfo(IView view, Point point, ILayoutElement element) { }
        public BaseLayoutItem Target { get { return null; } }
        public DropType DropType { get { return default(DropType); } }
    }

    public class LayoutViewRegularDragListener { }
    public class LayoutViewFloatingDragListener { }
    public class LayoutViewReorderingListener { }
    public class LayoutViewNonClientDraggingListener { }
    public class LayoutViewUIInteractionListener { }
    public class LayoutViewSelectionListener { }
    public class LayoutViewActionListener { }

    public class LayoutView : IView
    {
        public LayoutView(IUIElement viewUIElement) { }
        protected virtual void RegisterListeners() { }
        protected void RegisterUIServiceListener(object listener) { }
    }

    public class LayoutViewClientDraggingListener
    {
        public IView View { get; set; }
        public virtual bool CanDrop(Point point, ILayoutElement element) { return true; }
    }

    public class LayoutViewContextActionServiceListener
    {
        public virtual bool OnExecute(ILayoutElement element, ContextAction action) { return false; }
        protected bool ScrollNextCore(BaseLayoutItem item) { return false; }
        protected bool ScrollPrevCore(BaseLayoutItem item) { return false; }
    }
}

namespace DevExpress.Xpf.Docking
{
    public enum LayoutItemType { }

    public class EmptySpaceItem : FixedItem { }
    public class SeparatorItem : FixedItem { }

    public static class FixedItemFactory
    {
        /// <summary>
        /// The type is ignored and a plain FixedItem is returned, and LayoutItemType has no members
        /// here; the library creates the item that matches the type, such as an empty space,
        /// separator or label.
        /// </summary>
        public static BaseLayoutItem CreateFixedItem(LayoutItemType type) { return new FixedItem(); }
    }

    public class HiddenItemContextMenu : Base.BaseLayoutElementMenu { }
    public class ItemsSelectorMenu : Base.BaseLayoutElementMenu { }
    public class LayoutControlItemCustomizationMenu : Base.BaseLayoutElementMenu { }
}

namespace DevExpress.Xpf.Docking.VisualElements
{
    public class DocumentPaneItem : ContentControl
    {
        public BaseLayoutItem LayoutItem { get; set; }
    }

    public class GroupPanel : Panel { }
    public class TreeItem : ContentControl { }
    public class CustomizationControl : Control { }
    public class ButtonsPanel : Control { }
}

namespace DevExpress.Xpf.Docking
{
    public static class LayoutItemsHelper
    {
        public static DockLayoutManager GetDockLayoutManager(DependencyObject item)
        {
            return DockLayoutManager.GetDockLayoutManager(item);
        }
    }

    public static class UniqueNameHelper
    {
        /// <summary>prefix followed by the first number from startIndex on that no existing name uses.</summary>
        public static string GetUniqueName(string prefix, IList<string> existingNames, int startIndex)
        {
            int i = startIndex;
            while (existingNames.Contains(prefix + i)) i++;
            return prefix + i;
        }
    }
}

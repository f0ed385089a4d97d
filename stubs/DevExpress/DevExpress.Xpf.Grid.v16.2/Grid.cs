// Stand-in for DevExpress.Xpf.Grid (DevExpress WPF 16.2 data grid and tree list): the grid and tree
// list controls with their views, columns (found by field name too), nodes, summaries and settings.
// The controls keep their items source, columns, nodes and selected row handles (row handles are list
// indexes here); no rows are laid out, grouped, sorted, filtered or drawn, and no event is raised.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Markup;
using DevExpress.Data;
using DevExpress.Data.Filtering;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors.Settings;

namespace DevExpress.Xpf.Grid
{
    public enum FixedStyle { None, Left }
    public enum FilterPopupMode { Default, CheckedList, Date }
    public enum GridMenuType { Column }

    /// <summary>The total summary items of a grid.</summary>
    public class GridSummaryItemCollection : ObservableCollection<GridSummaryItem> { }

    /// <summary>Names of the built-in column menu items, for the menu customization actions.</summary>
    public class DefaultColumnMenuItemNamesBase
    {
        public const string ColumnChooser = "ItemColumnChooser";
    }

    public class DefaultColumnMenuItemNames : DefaultColumnMenuItemNamesBase
    {
        public const string GroupBox = "ItemGroupBox";
        public const string GroupColumn = "ItemGroupColumn";
    }
    public enum GridViewNavigationStyle { Row, Cell }
    public enum MultiSelectMode { None, Row }
    public enum NewItemRowPosition { None, Bottom }
    public enum AutoFilterCondition { Default }

    public class BaseColumn : FrameworkContentElement
    {
        public object Header { get; set; }
    }

    /// <summary>The parts of a column's total summary text: one inline per summary item.</summary>
    public class SummaryTextInfo
    {
        public IList<InlineInfo> InlineSource { get; set; }
    }

    /// <summary>One inline of a summary text; Data is the summary's display data.</summary>
    public class InlineInfo
    {
        public object Data { get; set; }
    }

    public class ColumnBase : BaseColumn
    {
        public bool TabStop { get; set; }
        public System.Windows.Data.BindingBase Binding { get; set; }
        public bool HasTotalSummaries { get; set; }
        public string TotalSummaryText { get; set; }
        public SummaryTextInfo TotalSummaryTextInfo { get; set; }

        public static readonly DependencyProperty FieldNameProperty =
            DependencyProperty.Register("FieldName", typeof(string), typeof(ColumnBase), new FrameworkPropertyMetadata(null));

        public string FieldName
        {
            get { return (string)GetValue(FieldNameProperty); }
            set { SetValue(FieldNameProperty, value); }
        }

        public DataTemplate CellTemplate { get; set; }
        public double ActualWidth { get; set; }
        public double Width { get; set; }
        public bool Visible { get; set; }
        public int VisibleIndex { get; set; }
        public FixedStyle Fixed { get; set; }
        public bool ReadOnly { get; set; }
        public bool AllowEditing { get; set; }
        public ColumnSortOrder SortOrder { get; set; }
        public int SortIndex { get; set; }
        public FilterPopupMode FilterPopupMode { get; set; }
        public AutoFilterCondition AutoFilterCondition { get; set; }
    }

    public class GridColumn : GridColumnBase
    {
        public object HeaderCaption { get { return Header; } }

    }

    public class TreeListColumn : ColumnBase
    {
    }

    /// <summary>The columns of a grid; columns are also found by field name.</summary>
    public class ColumnCollectionBase<T> : ObservableCollection<T> where T : ColumnBase
    {
        public void BeginUpdate() { }
        public void EndUpdate() { }

        public T this[string fieldName] { get { return GetColumnByFieldName(fieldName); } }

        public T GetColumnByFieldName(string fieldName)
        {
            foreach (T column in this)
                if (column.FieldName == fieldName) return column;
            return null;
        }
    }

    public class GridColumnCollection : ColumnCollectionBase<GridColumn>
    {
    }

    public class TreeListColumnCollection : ColumnCollectionBase<TreeListColumn>
    {
    }

    public enum GridSummaryItemAlignment { Default }

    public enum DropTargetType { None, InsertRowsIntoNode }

    public enum ClipboardCopyMode { Default, None, ExcludeHeader }

    /// <summary>What lies under a point of a view.</summary>
    public class GridViewHitInfoBase
    {
        public int RowHandle { get; set; }
        public bool InRow { get; set; }
        public bool InRowCell { get; set; }
    }

    public class TableViewHitInfo : GridViewHitInfoBase { }
    public class TreeListViewHitInfo : GridViewHitInfoBase { }

    /// <summary>The grid menu's context (the column a column menu is shown for).</summary>
    public class GridMenuInfo
    {
        public ColumnBase Column { get; set; }
        public DevExpress.Xpf.Bars.PopupMenu Menu { get; set; }
    }

    public class SummaryItemBase : FrameworkContentElement
    {
        public string FieldName { get; set; }
        public SummaryItemType SummaryType { get; set; }
        public string DisplayFormat { get; set; }
    }

    public class GridSummaryItem : SummaryItemBase
    {
        public GridSummaryItemAlignment Alignment { get; set; }
        public string ShowInColumn { get; set; }
        public bool Visible { get; set; }

    }

    public class GridSortInfo
    {
        public GridSortInfo() { }
        public GridSortInfo(string fieldName, System.ComponentModel.ListSortDirection sortOrder)
        {
            FieldName = fieldName;
            SortOrder = sortOrder;
        }
        public string FieldName { get; set; }
        public System.ComponentModel.ListSortDirection SortOrder { get; set; }
    }

    public class GridSortInfoCollection : ObservableCollection<GridSortInfo>
    {
    }

    public abstract class DataViewBase : Control
    {
        public bool AllowLeaveFocusOnTab { get; set; }
        public bool IsEditing { get; protected set; }
        public ScrollBarVisibility VerticalScrollbarVisibility { get; set; }
        public ScrollBarVisibility HorizontalScrollbarVisibility { get; set; }
        public DevExpress.Xpf.Core.IColumnChooserFactory ColumnChooserFactory { get; set; }

        public string SearchString
        {
            get { return (string)GetValue(SearchStringProperty); }
            set { SetValue(SearchStringProperty, value); }
        }

        public void ScrollIntoView(int rowHandle) { }
        public void MovePrevCell() { }
        /// <summary>
        /// Both overloads return true without trying to commit, where the library returns false
        /// when the edit cannot be committed.
        /// </summary>
        public bool CommitEditing() { return true; }
        public bool CommitEditing(bool forceCommit) { return true; }
        public void CloseEditor() { }
        public void MoveFirstRow() { }
        public void MoveLastRow() { }
        public void ShowColumnChooser() { }
        public void HideColumnChooser() { }

        public void HideEditor() { }

        public static readonly DependencyProperty SearchStringProperty =
            DependencyProperty.Register("SearchString", typeof(string), typeof(DataViewBase), new FrameworkPropertyMetadata(null));
        public static readonly DependencyProperty ShowTotalSummaryProperty =
            DependencyProperty.Register("ShowTotalSummary", typeof(bool), typeof(DataViewBase), new FrameworkPropertyMetadata(false));

        public DevExpress.Xpf.Editors.BaseEdit ActiveEditor { get; protected set; }
        public bool EnterMoveNextColumn { get; set; }
        public void MoveNextCell() { }
        public void ShowEditor() { }
        public void ShowEditor(bool selectAll) { }
        public void PostEditor() { }

        public DataViewBase()
        {
            RowCellMenuCustomizations = new BarManagerActionCollection();
        }

        public BarManagerActionCollection RowCellMenuCustomizations { get; set; }
        public DataControlBase DataControl { get; internal set; }
        public int FocusedRowHandle { get; set; }
        public int TopRowIndex { get; set; }
        public object FocusedRow { get; set; }
        public bool AllowEditing { get; set; }
        public GridViewNavigationStyle NavigationStyle { get; set; }

        protected virtual object GetAutoFilterValue(ColumnBase column, CriteriaOperator op)
        {
            return null;
        }

        protected virtual CriteriaOperator CreateAutoFilterCriteria(string fieldName, AutoFilterCondition condition, object value)
        {
            return null;
        }

        protected virtual CriteriaOperator CreateAutoFilterCriteria(string fieldName, AutoFilterCondition condition, object value, DevExpress.Data.Filtering.Helpers.ClauseType clauseType)
        {
            return null;
        }

        protected virtual GridFilterColumn CreateFilterColumn(ColumnBase column, bool useDomainDataSourceRestrictions, bool useWcfSource)
        {
            return new GridFilterColumn(column, useDomainDataSourceRestrictions, useWcfSource);
        }
    }

    public abstract class GridDataViewBase : DataViewBase
    {
    }

    public class GridViewBase : GridDataViewBase
    {
        public bool ShowGroupPanel { get; set; }
    }

    public class TableView : GridViewBase
    {
        public event RowDoubleClickEventHandler RowDoubleClick;
        public bool ShowCheckBoxSelectorColumn { get; set; }
        public bool RetainSelectionOnClickOutsideCheckBoxSelector { get; set; }
        public RowAnimationKind RowAnimationKind { get; set; }
        public void MoveFocusedRow(int visibleIndex) { }
        /// <summary>
        /// Every element gives InvalidRowHandle with InRow false, where the library reports the row
        /// and cell holding the element.
        /// </summary>
        public TableViewHitInfo CalcHitInfo(DependencyObject d) { return new TableViewHitInfo { RowHandle = DataControlBase.InvalidRowHandle }; }

        private readonly FormatConditionCollection _formatConditions = new FormatConditionCollection();
        public FormatConditionCollection FormatConditions { get { return _formatConditions; } }
        public void AddFormatCondition(FormatConditionBase condition) { _formatConditions.Add(condition); }

        public static readonly DependencyProperty ShowAutoFilterRowProperty =
            DependencyProperty.Register("ShowAutoFilterRow", typeof(bool), typeof(TableView), new FrameworkPropertyMetadata(false));

        public GridControl Grid { get { return DataControl as GridControl; } }
        /// <summary>
        /// Lists visible columns in collection order, where the library orders them by their
        /// visible index; empty when the view is not attached to a GridControl.
        /// </summary>
        public IList<GridColumn> VisibleColumns { get { return Grid != null ? Grid.Columns.Where(c => c.Visible).ToList() : new List<GridColumn>(); } }

        public bool AutoWidth { get; set; }
        public NewItemRowPosition NewItemRowPosition { get; set; }
        public MultiSelectMode MultiSelectMode { get; set; }
    }

    public class TreeListView : GridDataViewBase
    {
        public bool ShowNodeImages { get; set; }
        public TreeListNodeImageSelector NodeImageSelector { get; set; }
        public TreeListViewHitInfo CalcHitInfo(Point point) { return new TreeListViewHitInfo { RowHandle = DataControlBase.InvalidRowHandle }; }

        /// <summary>The node (at any depth) whose Content is content, or null.</summary>
        public TreeListNode GetNodeByContent(object content)
        {
            var pending = new Stack<TreeListNode>(Nodes);
            while (pending.Count > 0)
            {
                TreeListNode node = pending.Pop();
                if (Equals(node.Content, content)) return node;
                foreach (TreeListNode child in node.Nodes) pending.Push(child);
            }
            return null;
        }

        public static readonly DependencyProperty ShowAutoFilterRowProperty =
            DependencyProperty.Register("ShowAutoFilterRow", typeof(bool), typeof(TreeListView), new FrameworkPropertyMetadata(false));

        public string KeyFieldName { get; set; }
        public TreeListNodeCollection Nodes { get; } = new TreeListNodeCollection();
        public TreeListNode FocusedNode { get; set; }
    }

    public class TreeListNode
    {
        public bool HasChildren { get { return Nodes.Count > 0; } }

        public TreeListNode() { Nodes = new TreeListNodeCollection(); }
        public TreeListNode(object content) : this() { Content = content; }
        public object Content { get; set; }
        /// <summary>
        /// Adding a node to another node's Nodes never sets this here, so it stays null; in the
        /// library a child node's ParentNode is its parent.
        /// </summary>
        public TreeListNode ParentNode { get; internal set; }
        public TreeListNodeCollection Nodes { get; private set; }
        public bool IsExpanded { get; set; }
        public int RowHandle { get; set; }
    }

    public class TreeListNodeCollection : ObservableCollection<TreeListNode>
    {
    }

    public abstract class DataControlBase : Control
    {
        /// <summary>
        /// Counts only an IList ItemsSource, without filtering or group rows, so any other source
        /// gives 0; the library accepts any enumerable source.
        /// </summary>
        public int VisibleRowCount { get { var l = ItemsSource as IList; return l != null ? l.Count : 0; } }
        public int GetRowVisibleIndexByHandle(int rowHandle) { return rowHandle; }
        /// <summary>
        /// Null for every row and column, where the library gives the cell's formatted text.
        /// </summary>
        public string GetCellDisplayText(int rowHandle, ColumnBase column) { return null; }

        public const int AutoFilterRowHandle = -2147483646;

        public static readonly DependencyProperty FilterStringProperty =
            DependencyProperty.Register("FilterString", typeof(string), typeof(DataControlBase), new FrameworkPropertyMetadata(string.Empty));

        public static bool AllowInfiniteGridSize { get; set; }

        private readonly List<int> _selectedRowHandles = new List<int>();

        public ColumnBase CurrentColumn { get; set; }

        /// <summary>The row at a row handle; here row handles are list indexes.</summary>
        public object GetRow(int rowHandle)
        {
            var list = ItemsSource as IList;
            return list != null && rowHandle >= 0 && rowHandle < list.Count ? list[rowHandle] : null;
        }

        public void BeginSelection() { }
        public void EndSelection() { }
        public void SelectItem(int rowHandle) { if (!_selectedRowHandles.Contains(rowHandle)) _selectedRowHandles.Add(rowHandle); }
        public void UnselectAll() { _selectedRowHandles.Clear(); }
        /// <summary>
        /// Selects nothing, and the handles kept by SelectItem and UnselectAll are not reflected in
        /// SelectedItems or SelectedItem, unlike the library, where they stay in step.
        /// </summary>
        public void SelectAll() { }
        public int[] GetSelectedRowHandles() { return _selectedRowHandles.ToArray(); }
        public void RefreshRow(int rowHandle) { }
        public void UpdateTotalSummary() { }
        /// <summary>
        /// Saving writes nothing and restoring reads nothing, so a layout does not round-trip as it
        /// does in the library.
        /// </summary>
        public void SaveLayoutToStream(System.IO.Stream stream) { }
        public void RestoreLayoutFromStream(System.IO.Stream stream) { }

        public const int InvalidRowHandle = int.MinValue;
        public const int NewItemRowHandle = -2147483647;

        public static readonly DependencyProperty ItemsSourceProperty =
            DependencyProperty.Register("ItemsSource", typeof(object), typeof(DataControlBase), new FrameworkPropertyMetadata(null));

        public static readonly DependencyProperty SelectedItemsProperty =
            DependencyProperty.Register("SelectedItems", typeof(IList), typeof(DataControlBase), new FrameworkPropertyMetadata(null));

        public static readonly DependencyProperty SelectedItemProperty =
            DependencyProperty.Register("SelectedItem", typeof(object), typeof(DataControlBase), new FrameworkPropertyMetadata(null));

        protected DataControlBase()
        {
            SelectedItems = new ObservableCollection<object>();
        }

        public object ItemsSource
        {
            get { return GetValue(ItemsSourceProperty); }
            set { SetValue(ItemsSourceProperty, value); }
        }

        public IList SelectedItems
        {
            get { return (IList)GetValue(SelectedItemsProperty); }
            set { SetValue(SelectedItemsProperty, value); }
        }

        public object SelectedItem
        {
            get { return GetValue(SelectedItemProperty); }
            set { SetValue(SelectedItemProperty, value); }
        }

        public MultiSelectMode SelectionMode { get; set; }
        public CriteriaOperator FilterCriteria { get; set; }
        public object CurrentItem { get; set; }

        public void BeginDataUpdate() { }
        public void EndDataUpdate() { }
        public void RefreshData() { }
    }

    public abstract class GridDataControlBase : DataControlBase
    {
    }

    public class GridControl : GridDataControlBase
    {
        private readonly ObservableCollection<GridControlBand> _bands = new ObservableCollection<GridControlBand>();
        public ObservableCollection<GridControlBand> Bands { get { return _bands; } }

        public ClipboardCopyMode ClipboardCopyMode { get; set; }
        public event PastingFromClipboardEventHandler PastingFromClipboard;

        public void CopySelectedItemsToClipboard() { }
        public void CopyRowsToClipboard(IEnumerable<int> rowHandles) { }

        public object DataController { get; set; }
        public int GroupCount { get; set; }
        public void ClearGrouping() { }
        /// <summary>
        /// Null for any row and field, like GetTotalSummaryValue, where the library reads the value
        /// from the row's data.
        /// </summary>
        public object GetCellValue(int rowHandle, string fieldName) { return null; }
        public int GetListIndexByRowHandle(int rowHandle) { return rowHandle; }
        public int GetRowHandleByListIndex(int listIndex) { return listIndex; }
        public int GetRowHandleByVisibleIndex(int visibleIndex) { return visibleIndex; }
        public object GetTotalSummaryValue(GridSummaryItem item) { return null; }
        public void ScrollToRow(int rowHandle) { }
        public event GridSelectionChangedEventHandler SelectionChanged;

        public static readonly DependencyProperty ViewProperty =
            DependencyProperty.Register("View", typeof(DataViewBase), typeof(GridControl), new FrameworkPropertyMetadata(null));

        public GridControl()
        {
            Columns = new GridColumnCollection();
            SortInfo = new GridSortInfoCollection();
            TotalSummary = new GridSummaryItemCollection();
        }

        /// <summary>
        /// Only this setter attaches the view by setting its DataControl; a value given through
        /// SetValue, a binding or XAML leaves DataControl null, so TableView.Grid and
        /// VisibleColumns see no grid, while the library attaches the view however it is set.
        /// </summary>
        public DataViewBase View
        {
            get { return (DataViewBase)GetValue(ViewProperty); }
            set { SetValue(ViewProperty, value); if (value != null) value.DataControl = this; }
        }

        public GridColumnCollection Columns { get; set; }
        public GridSortInfoCollection SortInfo { get; private set; }
        public GridSummaryItemCollection TotalSummary { get; private set; }

        public event RoutedEventHandler AutoGeneratedColumns;
        public event RoutedEventHandler StartGrouping;
        public event RoutedEventHandler EndGrouping;
        public event RoutedEventHandler StartSorting;
        public event RoutedEventHandler EndSorting;
        public event RoutedEventHandler FilterChanged;
        public event CurrentItemChangedEventHandler CurrentItemChanged;
        public event CurrentColumnChangedEventHandler CurrentColumnChanged;
        public event CopyingToClipboardEventHandler CopyingToClipboard;
    }

    public class TreeListControl : DataControlBase
    {
        public void SelectItem(TreeListNode node) { SelectItem(node.RowHandle); }

        /// <summary>
        /// Always empty, even after SelectItem(node), where the library returns the selected nodes.
        /// </summary>
        public TreeListNode[] GetSelectedNodes() { return new TreeListNode[0]; }

        public static readonly DependencyProperty ViewProperty =
            DependencyProperty.Register("View", typeof(TreeListView), typeof(TreeListControl), new FrameworkPropertyMetadata(null));

        public TreeListControl()
        {
            Columns = new TreeListColumnCollection();
        }

        public TreeListView View
        {
            get { return (TreeListView)GetValue(ViewProperty); }
            set { SetValue(ViewProperty, value); if (value != null) value.DataControl = this; }
        }

        public TreeListColumnCollection Columns { get; set; }
    }
}

namespace DevExpress.Xpf.Grid
{
    public enum WaitIndicatorType { None, Panel, Default }
}

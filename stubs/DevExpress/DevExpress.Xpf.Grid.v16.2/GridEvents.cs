// Stand-in for the event arguments and helper elements of DevExpress.Xpf.Grid, .Native, .LookUp and
// .DragDrop (DevExpress WPF 16.2): selection, editing, menu, clipboard and display-text event arguments,
// cell editors, cell, row and summary data, format conditions, bands, the search control, the lookup
// editor, and the tree list's drag-and-drop manager with its event arguments. No drag operation starts
// and no event is raised here.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Media;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.Editors;

namespace DevExpress.Xpf.Grid
{
    /// <summary>
    /// Gives the grid, tree-list, lookup and drag-drop types as bare data: event arguments and
    /// elements whose own members are auto-properties, plus the delegates that take those
    /// arguments. Each value is just what a caller assigned, so flags such as Cancel, Allow,
    /// AllowDrop and CanDrag read false and references read null until set. Of the members declared
    /// here, the only ones filled at construction are the Columns lists of GridControlBand and
    /// GridControlColumnProviderBase, which start empty, and the Column of GridFilterColumn.
    /// </summary>
    public class GridSelectionChangedEventArgs : RoutedEventArgs
    {
        public CollectionChangeAction Action { get; set; }
        public int ControllerRow { get; set; }
    }

    public delegate void GridSelectionChangedEventHandler(object sender, GridSelectionChangedEventArgs e);

    public class SelectedItemChangedEventArgs : RoutedEventArgs
    {
        public object OldItem { get; set; }
        public object NewItem { get; set; }
    }

    public class CurrentItemChangedEventArgs : RoutedEventArgs
    {
        public object OldItem { get; set; }
        public object NewItem { get; set; }
    }

    public delegate void CurrentItemChangedEventHandler(object sender, CurrentItemChangedEventArgs e);

    public class CurrentColumnChangedEventArgs : RoutedEventArgs
    {
        public ColumnBase NewColumn { get; set; }
    }

    public delegate void CurrentColumnChangedEventHandler(object sender, CurrentColumnChangedEventArgs e);

    public class RowDoubleClickEventArgs : RoutedEventArgs
    {
    }

    public delegate void RowDoubleClickEventHandler(object sender, RowDoubleClickEventArgs e);

    public class EditorEventArgs : RoutedEventArgs
    {
        public BaseEdit Editor { get; set; }
        public GridColumn Column { get; set; }
        public object Row { get; set; }
        public int RowHandle { get; set; }
    }

    public class ShowingEditorEventArgs : RoutedEventArgs
    {
        public bool Cancel { get; set; }
        public GridColumn Column { get; set; }
        public object Row { get; set; }
        public int RowHandle { get; set; }
    }

    public class TreeListEditorEventArgs : RoutedEventArgs
    {
        public int RowHandle { get; set; }

        public BaseEdit Editor { get; set; }
        public TreeListColumn Column { get; set; }
        public TreeListNode Node { get; set; }
    }

    public class TreeListShowingEditorEventArgs : RoutedEventArgs
    {
        public int RowHandle { get; set; }

        public bool Cancel { get; set; }
        public TreeListColumn Column { get; set; }
        public TreeListNode Node { get; set; }
    }

    public class TreeListNodeAllowEventArgs : RoutedEventArgs
    {
        public bool Allow { get; set; }
        public TreeListNode Node { get; set; }
    }

    public class GridMenuEventArgs : RoutedEventArgs
    {
        public GridMenuInfo MenuInfo { get; set; }

        public GridMenuType MenuType { get; set; }
        public BarManagerActionCollection Customizations { get; set; }
    }

    public class CustomColumnDisplayTextEventArgs : EventArgs
    {
        public ColumnBase Column { get; set; }
        public object Value { get; set; }
        public string DisplayText { get; set; }
        public bool ShowAsNullText { get; set; }
    }

    public class CopyingToClipboardEventArgs : RoutedEventArgs
    {
        public IEnumerable<int> RowHandles { get; set; }
    }

    public delegate void CopyingToClipboardEventHandler(object sender, CopyingToClipboardEventArgs e);

    public class PastingFromClipboardEventArgs : RoutedEventArgs
    {
    }

    public delegate void PastingFromClipboardEventHandler(object sender, PastingFromClipboardEventArgs e);

    public enum RowAnimationKind
    {
        None
    }

    public class GridControlBand : FrameworkContentElement
    {
        public GridControlBand() { Columns = new GridColumnCollection(); }
        public GridColumnCollection Columns { get; private set; }
        public FixedStyle Fixed { get; set; }
    }

    public class RowData : DependencyObject
    {
        public DataViewBase View { get; set; }

        public object Row { get; set; }
        public int RowHandle { get; set; }
    }

    public class TreeListRowData : RowData
    {
        public TreeListNode Node { get; set; }
    }

    public abstract class TreeListNodeImageSelector
    {
        public abstract ImageSource Select(TreeListRowData rowData);
    }

    public class EditGridCellData : DependencyObject
    {
        public ColumnBase Column { get; set; }
        public RowData RowData { get; set; }
        public object Value { get; set; }
        public DataViewBase View { get; set; }

    }

    public class CellEditor : ContentControl
    {
        public bool IsEditorVisible { get; set; }

        public EditGridCellData CellData { get; set; }
        public ColumnBase Column { get; set; }

    }

    public class RowControl : Control
    {
    }

    public class GridSearchControlBase : DevExpress.Xpf.Editors.SearchControl
    {
        public DataViewBase View { get; set; }
        public object ColumnProvider { get; set; }

        protected virtual void UpdateFilterCriteria()
        {
        }
    }

    /// <summary>The filter column of a grid column, used by the filter editor.</summary>
    public class GridFilterColumn
    {
        public GridFilterColumn(ColumnBase column, bool useDomainDataSourceRestrictions, bool useWcfSource)
        {
            Column = column;
        }

        public ColumnBase Column { get; private set; }
    }

    public class GridSearchControl : GridSearchControlBase
    {
    }


}

namespace DevExpress.Xpf.Grid.DragDrop
{
    using DevExpress.Xpf.Grid;

    public class TreeListStartDragEventArgs : RoutedEventArgs
    {
        public TreeListNode Node { get; set; }

        public bool CanDrag { get; set; }
        public IList DraggedRows { get; set; }
    }

    public class TreeListDragOverEventArgs : RoutedEventArgs
    {
        public DropTargetType DropTargetType { get; set; }

        public bool AllowDrop { get; set; }
        public TreeListNode TargetNode { get; set; }
        public IList DraggedRows { get; set; }
    }

    public class TreeListDropEventArgs : RoutedEventArgs
    {
        public TreeListNode TargetNode { get; set; }
        public IList DraggedRows { get; set; }
    }

    public class TreeListDroppedEventArgs : RoutedEventArgs
    {
        public TreeListNode TargetNode { get; set; }
        public IList DraggedRows { get; set; }
    }

    public class DragLeaveEventArgs : RoutedEventArgs
    {
        public object SourceManager { get; set; }

    }
}

namespace DevExpress.Xpf.Grid
{
    public class GridCellData : EditGridCellData { }
    public class GridTotalSummaryData : DependencyObject
    {
        public ColumnBase Column { get; set; }
        public SummaryItemBase Item { get; set; }
    }

    public class GridSummaryDisplayData : DependencyObject
    {
        public SummaryItemBase Item { get; set; }
    }

    public class DragDropViewInfo
    {
        public DataViewBase View { get; set; }
        public IList DraggingRows { get; set; }
    }
    public class DataControlPopupMenu : PopupMenu { }
    public class GridColumnBase : ColumnBase
    {
        public Type FieldType { get; set; }
    }

    public abstract class FormatConditionBase : DependencyObject
    {
        public string FieldName { get; set; }
        public bool Fixed { get; set; }
        public string PredefinedFormatName { get; set; }
    }

    public class FormatConditionCollection : ObservableCollection<FormatConditionBase>
    {
    }

    public class FormatCondition : FormatConditionBase
    {
        public string Expression { get; set; }
        public bool ApplyToRow { get; set; }
        public DevExpress.Xpf.Core.ConditionalFormatting.ConditionRule ValueRule { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }
        public DevExpress.Xpf.Core.ConditionalFormatting.Format Format { get; set; }
    }

    public class IconSetFormatCondition : FormatConditionBase
    {
        public DevExpress.Xpf.Core.ConditionalFormatting.IconSetFormat Format { get; set; }
    }
}

namespace DevExpress.Xpf.Grid.Native
{
    public class GridControlColumnProviderBase
    {
        public GridControlColumnProviderBase() { Columns = new List<GridColumnBase>(); }
        public IList<GridColumnBase> Columns { get; private set; }
    }
}

namespace DevExpress.Xpf.Grid.LookUp
{
    public class LookUpEditStyleSettings { }
    public class MultiSelectLookUpEditStyleSettings : LookUpEditStyleSettings { }
}

namespace DevExpress.Xpf.Grid.LookUp
{
    public class LookUpEdit : DevExpress.Xpf.Editors.LookUpEditBase
    {
        public System.Windows.Controls.ControlTemplate PopupContentTemplate { get; set; }
    }
}

namespace DevExpress.Xpf.Grid.DragDrop
{
    public delegate void TreeListStartDragEventHandler(object sender, TreeListStartDragEventArgs e);
    public delegate void TreeListDragOverEventHandler(object sender, TreeListDragOverEventArgs e);
    public delegate void TreeListDropEventHandler(object sender, TreeListDropEventArgs e);
    public delegate void TreeListDroppedEventHandler(object sender, TreeListDroppedEventArgs e);
    public delegate void DragLeaveEventHandler(object sender, DragLeaveEventArgs e);

    /// <summary>The drag-and-drop behavior of a tree list; no drag operation starts here.</summary>
    public class TreeListDragDropManager : DevExpress.Mvvm.UI.Interactivity.Behavior<DevExpress.Xpf.Grid.TreeListControl>
    {
        public event TreeListStartDragEventHandler StartDrag;
        public event TreeListDragOverEventHandler DragOver;
        public event DragLeaveEventHandler DragLeave;
        public event TreeListDropEventHandler Drop;
        public event TreeListDroppedEventHandler Dropped;
    }
}

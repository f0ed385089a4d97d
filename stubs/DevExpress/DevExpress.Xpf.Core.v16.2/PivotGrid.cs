// Stand-in for DevExpress.Xpf.PivotGrid (DevExpress WPF 16.2 pivot grid): the control with its
// data source, its field list (fields know their grid as logical parent), update batching, cell
// and header menu customizations, selection, and the saving and restoring of its field layout
// to a stream. No cells are computed or drawn: ColumnCount stays 0 and collapsing rows does
// nothing. Export to XLSX needs the real document engine and throws NotSupportedException.
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.IO;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using System.Xml.Linq;
using DevExpress.Xpf.Bars;
using DevExpress.Xpf.PivotGrid.Internal;
using DevExpress.Xpf.PivotGrid.Printing;
using DevExpress.Xpf.Printing;

namespace DevExpress.Xpf.PivotGrid.Internal
{
    /// <summary>The base of the pivot grid's child collections.</summary>
    public class PivotChildCollection<T> : ObservableCollection<T>
    {
        public void AddRange(IEnumerable<T> items)
        {
            foreach (T item in items)
                Add(item);
        }
    }
}

namespace DevExpress.Xpf.PivotGrid.Printing
{
    public enum PrintLayoutMode
    {
        Auto, Compact
    }
}

namespace DevExpress.Xpf.PivotGrid
{
    public enum FieldArea
    {
        RowArea,
        ColumnArea,
        FilterArea,
        DataArea
    }

    public enum FieldSummaryType
    {
        Count,
        Sum,
        Min,
        Max
    }

    public enum FieldSummaryDisplayType
    {
        Default
    }

    public enum FieldSortOrder
    {
        Ascending,
        Descending
    }

    public class AsyncOperationResult
    {
    }

    public delegate void AsyncCompletedHandler(AsyncOperationResult result);

    public class PivotFieldEventArgs : RoutedEventArgs
    {
        public PivotFieldEventArgs(PivotGridField field)
        {
            Field = field;
        }

        public PivotGridField Field { get; private set; }
    }

    public delegate void PivotFieldEventHandler(object sender, PivotFieldEventArgs e);

    public class PivotFieldValueEventArgs : PivotFieldEventArgs
    {
        public PivotFieldValueEventArgs(PivotGridField field) : base(field)
        {
        }
    }

    public delegate void PivotFieldValueEventHandler(object sender, PivotFieldValueEventArgs e);

    /// <summary>Options read when a layout is restored.</summary>
    public static class PivotSerializationOptions
    {
        /// <summary>True (the default): fields that the restored layout does not hold are removed.</summary>
        public static readonly DependencyProperty RemoveOldFieldsProperty =
            DependencyProperty.RegisterAttached("RemoveOldFields", typeof(bool), typeof(PivotSerializationOptions), new PropertyMetadata(true));
    }

    /// <summary>A field of the pivot grid, bound to the data source column FieldName.</summary>
    public class PivotGridField : FrameworkContentElement
    {
        private FieldArea _area;
        private bool _visible = true;

        public PivotGridField()
        {
        }

        public PivotGridField(string fieldName, FieldArea area)
        {
            FieldName = fieldName;
            _area = area;
        }

        /// <summary>
        /// FieldName, Area, Visible, Caption and the other field settings are plain properties in
        /// this stub, so XAML bindings and styles cannot target them; in the DevExpress control
        /// they are dependency properties.
        /// </summary>
        public string FieldName { get; set; }

        public FieldArea Area
        {
            get { return _area; }
            set
            {
                if (_area == value) return;
                _area = value;
                (Parent as PivotGridControl)?.RaiseFieldAreaChanged(this);
            }
        }

        public int AreaIndex { get; set; }

        public bool Visible
        {
            get { return _visible; }
            set
            {
                if (_visible == value) return;
                _visible = value;
                (Parent as PivotGridControl)?.RaiseFieldVisibleChanged(this);
            }
        }

        public FieldSummaryType SummaryType { get; set; }
        public FieldSummaryDisplayType SummaryDisplayType { get; set; }
        public string Caption { get; set; }
        public FieldSortOrder SortOrder { get; set; }
        public double Width { get; set; }
        public string CellFormat { get; set; }
        public string ValueFormat { get; set; }
        public DataTemplate ValueTemplate { get; set; }
        public DataTemplate CellTemplate { get; set; }
    }

    /// <summary>The fields of one pivot grid; adding a field makes the grid its logical parent.</summary>
    public class PivotGridFieldCollection : PivotChildCollection<PivotGridField>
    {
        private readonly PivotGridControl _owner;

        public PivotGridFieldCollection(PivotGridControl owner)
        {
            _owner = owner;
        }

        /// <summary>The field whose Name is name, or null.</summary>
        public PivotGridField GetFieldByName(string name)
        {
            return this.FirstOrDefault(f => f.Name == name);
        }

        protected override void InsertItem(int index, PivotGridField item)
        {
            base.InsertItem(index, item);
            _owner.AttachField(item);
        }

        protected override void RemoveItem(int index)
        {
            _owner.DetachField(this[index]);
            base.RemoveItem(index);
        }

        protected override void ClearItems()
        {
            foreach (PivotGridField field in this)
                _owner.DetachField(field);
            base.ClearItems();
        }
    }

    public class PivotGridControl : Control, IPrintableControl
    {
        public static readonly DependencyProperty DataSourceProperty =
            DependencyProperty.Register("DataSource", typeof(object), typeof(PivotGridControl), new FrameworkPropertyMetadata(null));

        private int _updateLocks;

        public PivotGridControl()
        {
            Fields = new PivotGridFieldCollection(this);
            CellMenuCustomizations = new BarManagerActionCollection();
            HeaderMenuCustomizations = new BarManagerActionCollection();
        }

        public PivotGridFieldCollection Fields { get; private set; }
        public BarManagerActionCollection CellMenuCustomizations { get; set; }
        public BarManagerActionCollection HeaderMenuCustomizations { get; private set; }

        public object DataSource
        {
            get { return GetValue(DataSourceProperty); }
            set { SetValue(DataSourceProperty, value); }
        }

        /// <summary>
        /// Stored but read nowhere in this stub; in the DevExpress control, true makes data
        /// processing run in the background.
        /// </summary>
        public bool UseAsyncMode { get; set; }
        public PrintLayoutMode PrintLayoutMode { get; set; }

        /// <summary>The selected cells (x = first column, y = first row).</summary>
        public System.Drawing.Rectangle Selection { get; set; }

        /// <summary>The number of cell columns; no cells are computed here.</summary>
        public int ColumnCount
        {
            get { return 0; }
        }

        public event PivotFieldEventHandler FieldVisibleChanged;
        public event PivotFieldEventHandler FieldAreaChanged;
        /// <summary>
        /// Never raised in this stub, since nothing collapses or expands here; the DevExpress
        /// control raises these when a field value is collapsed or expanded.
        /// </summary>
        public event PivotFieldValueEventHandler FieldValueCollapsed;
        public event PivotFieldValueEventHandler FieldValueExpanded;

        public void BeginUpdate()
        {
            _updateLocks++;
        }

        /// <summary>
        /// Only counts down in this stub; the DevExpress control recalculates and redraws once the
        /// last EndUpdate brings the count back to zero.
        /// </summary>
        public void EndUpdate()
        {
            if (_updateLocks > 0) _updateLocks--;
        }

        /// <summary>Sets DataSource and then calls asyncCompleted (there is no background work here).</summary>
        public bool SetDataSourceAsync(object dataSource, AsyncCompletedHandler asyncCompleted)
        {
            DataSource = dataSource;
            asyncCompleted?.Invoke(new AsyncOperationResult());
            return true;
        }

        public void CollapseAllRows()
        {
        }

        /// <summary>Writes the field layout (not the data) to the stream as XML.</summary>
        public void SavePivotGridToStream(Stream stream)
        {
            // The XML shape is this stub's own, so a layout saved by the DevExpress control, which
            // writes its own serializer format, is not read back by RestorePivotGridFromStream,
            // nor is this one by that control.
            var layout = new XElement("PivotGridLayout",
                Fields.Select(f => new XElement("Field",
                    new XAttribute("Name", f.Name ?? ""),
                    new XAttribute("FieldName", f.FieldName ?? ""),
                    new XAttribute("Caption", f.Caption ?? ""),
                    new XAttribute("Area", f.Area),
                    new XAttribute("AreaIndex", f.AreaIndex),
                    new XAttribute("Visible", f.Visible),
                    new XAttribute("SummaryType", f.SummaryType),
                    new XAttribute("SortOrder", f.SortOrder),
                    new XAttribute("Width", f.Width),
                    new XAttribute("CellFormat", f.CellFormat ?? ""),
                    new XAttribute("ValueFormat", f.ValueFormat ?? ""))));
            layout.Save(stream);
        }

        /// <summary>Applies a layout written by SavePivotGridToStream, adding the fields it names.</summary>
        public void RestorePivotGridFromStream(Stream stream)
        {
            XElement layout = XElement.Load(stream);
            var restored = new List<PivotGridField>();
            foreach (XElement e in layout.Elements("Field"))
            {
                string name = (string)e.Attribute("Name");
                PivotGridField field = Fields.GetFieldByName(name);
                if (field == null)
                {
                    field = new PivotGridField { Name = name };
                    Fields.Add(field);
                }
                field.FieldName = (string)e.Attribute("FieldName");
                field.Caption = (string)e.Attribute("Caption");
                field.Area = (FieldArea)Enum.Parse(typeof(FieldArea), (string)e.Attribute("Area"));
                field.AreaIndex = (int)e.Attribute("AreaIndex");
                field.Visible = (bool)e.Attribute("Visible");
                field.SummaryType = (FieldSummaryType)Enum.Parse(typeof(FieldSummaryType), (string)e.Attribute("SummaryType"));
                field.SortOrder = (FieldSortOrder)Enum.Parse(typeof(FieldSortOrder), (string)e.Attribute("SortOrder"));
                field.Width = (double)e.Attribute("Width");
                field.CellFormat = (string)e.Attribute("CellFormat");
                field.ValueFormat = (string)e.Attribute("ValueFormat");
                restored.Add(field);
            }
            if ((bool)GetValue(PivotSerializationOptions.RemoveOldFieldsProperty))
            {
                foreach (PivotGridField old in Fields.Except(restored).ToList())
                    Fields.Remove(old);
            }
        }

        public void ExportToXlsx(string filePath)
        {
            throw new NotSupportedException("The pivot grid stand-in cannot write XLSX documents.");
        }

        internal void AttachField(PivotGridField field)
        {
            if (field.Parent == null)
                AddLogicalChild(field);
        }

        internal void DetachField(PivotGridField field)
        {
            if (field.Parent == this)
                RemoveLogicalChild(field);
        }

        internal void RaiseFieldVisibleChanged(PivotGridField field)
        {
            FieldVisibleChanged?.Invoke(this, new PivotFieldEventArgs(field));
        }

        internal void RaiseFieldAreaChanged(PivotGridField field)
        {
            FieldAreaChanged?.Invoke(this, new PivotFieldEventArgs(field));
        }
    }
}

namespace Renlarex.OfficeLine.Data
{
    using System;
    using System.Collections.Generic;
    using System.Collections.ObjectModel;
    using Renlarex.OfficeLine.Data.Schema;

    /// <summary>
    /// A query result held in memory: its columns (<see cref="Schema"/>), its rows with their
    /// change state, and the rows deleted from it. <see cref="GenericRowSetAdapter"/> fills it and
    /// writes its changes back.
    /// </summary>
    public class GenericRowSet
    {
        private readonly GenericRowSetSchema _schema = new GenericRowSetSchema();
        private readonly GenericRowCollection _rows = new GenericRowCollection();
        private readonly List<GenericRow> _deletedRows = new List<GenericRow>();

        public GenericRowSetSchema Schema => _schema;

        public ColumnInfoCollection Columns => _schema.AllColumns;

        public GenericRowCollection Rows => _rows;

        /// <summary>
        /// Rows removed from the set whose deletion has not been written yet.
        /// </summary>
        public IList<GenericRow> DeletedRows => _deletedRows;

        /// <summary>
        /// Set after changes were written; a read-only set can be neither filled nor updated.
        /// </summary>
        public bool IsReadOnly { get; set; }

        /// <summary>
        /// Appends an unchanged row for a value set read from the database.
        /// </summary>
        public GenericRow LoadRow()
        {
            GenericRow row = new GenericRow(this, GenericRowState.Unchanged);
            _rows.Add(row);
            return row;
        }

        /// <summary>
        /// Appends a new row, to be inserted on update.
        /// </summary>
        public GenericRow NewRow()
        {
            GenericRow row = new GenericRow(this, GenericRowState.Added);
            _rows.Add(row);
            return row;
        }

        /// <summary>
        /// Marks every row unchanged and forgets the deleted rows.
        /// </summary>
        public void AcceptChanges()
        {
            foreach (GenericRow row in _rows)
            {
                row.AcceptChanges();
            }
            _deletedRows.Clear();
        }

        /// <summary>
        /// Removes all rows; the schema stays.
        /// </summary>
        public void Clear()
        {
            _rows.Clear();
            _deletedRows.Clear();
        }
    }

    /// <summary>
    /// The rows of a <see cref="GenericRowSet"/> in their order.
    /// </summary>
    public class GenericRowCollection : Collection<GenericRow>
    {
        /// <summary>
        /// Takes the row out of the list without treating it as deleted.
        /// </summary>
        public bool ListRemove(GenericRow row)
        {
            return Remove(row);
        }
    }

    /// <summary>
    /// The columns of a row set and the tables they come from. Only a result whose columns all
    /// come from one table is updateable.
    /// </summary>
    public class GenericRowSetSchema
    {
        private readonly ColumnInfoCollection _allColumns = new ColumnInfoCollection();
        private readonly TableInfoCollection _tableInfoCollection = new TableInfoCollection();

        public ColumnInfoCollection AllColumns => _allColumns;

        public TableInfoCollection TableInfoCollection => _tableInfoCollection;

        /// <summary>
        /// The single base table of the result, or null when the columns come from several tables
        /// or none.
        /// </summary>
        public TableInfo UpdateableTable => _tableInfoCollection.Count == 1 ? _tableInfoCollection[0] : null;

        /// <summary>
        /// Adds the columns in result order and files each under its base table.
        /// </summary>
        public void Add(ColumnInfo[] columns)
        {
            if (columns == null) throw DataExceptionManager.ArgumentNull("columns");

            foreach (ColumnInfo column in columns)
            {
                _allColumns.Add(column);

                if (string.IsNullOrEmpty(column.BaseTableName)) continue;

                if (!_tableInfoCollection.Contains(column.BaseTableName))
                {
                    _tableInfoCollection.Add(new TableInfo(column.BaseTableName));
                }
                _tableInfoCollection[column.BaseTableName].AddColumn(column);
            }
        }

        public void Clear()
        {
            _allColumns.Clear();
            _tableInfoCollection.Clear();
        }
    }

    /// <summary>
    /// Table infos keyed by table name, ignoring case.
    /// </summary>
    public class TableInfoCollection : KeyedCollection<string, TableInfo>
    {
        public TableInfoCollection()
            : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        protected override string GetKeyForItem(TableInfo item)
        {
            return item.Name;
        }
    }

    /// <summary>
    /// One row of a <see cref="GenericRowSet"/>: its current values and, once changed, the values
    /// it was read with.
    /// </summary>
    public class GenericRow
    {
        private readonly GenericRowSet _rowSet;
        private readonly object[] _values;
        private object[] _originalValues;
        private GenericRowState _rowState;

        internal GenericRow(GenericRowSet rowSet, GenericRowState rowState)
        {
            _rowSet = rowSet;
            _values = new object[rowSet.Columns.Count];
            if (rowState == GenericRowState.Added)
            {
                for (int i = 0; i < _values.Length; i++) _values[i] = DBNull.Value;
            }
            _rowState = rowState;
        }

        /// <summary>
        /// The current values in column order; filling them directly records no change.
        /// </summary>
        public object[] Values => _values;

        public GenericRowState RowState => _rowState;

        public void SetState(GenericRowState rowState)
        {
            _rowState = rowState;
        }

        public object this[int index]
        {
            get
            {
                CheckIndex(index);
                return _values[index];
            }
            set
            {
                CheckIndex(index);
                if (_rowState == GenericRowState.Unchanged)
                {
                    _originalValues = (object[])_values.Clone();
                    _rowState = GenericRowState.Modified;
                }
                _values[index] = value;
            }
        }

        public object this[string name]
        {
            get { return this[GetIndex(name)]; }
            set { this[GetIndex(name)] = value; }
        }

        public object this[ColumnInfo column]
        {
            get { return this[column.OrdinalPosition]; }
            set { this[column.OrdinalPosition] = value; }
        }

        public object GetValue(int index, GenericRowRecord version)
        {
            CheckIndex(index);
            if (version == GenericRowRecord.Original && _originalValues != null)
            {
                return _originalValues[index];
            }
            return _values[index];
        }

        public int GetValues(object[] values)
        {
            if (values == null) throw DataExceptionManager.ArgumentNull("values");

            int count = Math.Min(values.Length, _values.Length);
            Array.Copy(_values, values, count);
            return count;
        }

        /// <summary>
        /// True when the column's value differs from the value the row was read with; every
        /// non-null value of an added row counts as modified.
        /// </summary>
        public bool FieldIsModified(ColumnInfo column)
        {
            int index = column.OrdinalPosition;
            CheckIndex(index);

            if (_rowState == GenericRowState.Added)
            {
                return _values[index] != null && _values[index] != DBNull.Value;
            }

            if (_originalValues == null)
            {
                return false;
            }

            return !DataValueEquatableComparer.DefaultComparer.AreEqual(_originalValues[index], _values[index]);
        }

        public void AcceptChanges()
        {
            _originalValues = null;
            _rowState = GenericRowState.Unchanged;
        }

        public void RejectChanges()
        {
            if (_originalValues != null)
            {
                Array.Copy(_originalValues, _values, _values.Length);
                _originalValues = null;
            }
            _rowState = GenericRowState.Unchanged;
        }

        private int GetIndex(string name)
        {
            ColumnInfo column = _rowSet.Columns.TryGetItem(name);
            if (column == null)
            {
                throw DataExceptionManager.RowsetColumnNameNotFound(name);
            }
            return column.OrdinalPosition;
        }

        private void CheckIndex(int index)
        {
            if (index < 0 || index >= _values.Length)
            {
                throw DataExceptionManager.RowsetColumnIndexOutOfRange(index);
            }
        }
    }
}

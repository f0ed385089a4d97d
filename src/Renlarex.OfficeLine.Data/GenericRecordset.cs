/*
 * A recordset over a device that either streams rows forward through a reader or loads them all
 * into a row set that can scroll and write changes back. Every Open overload ends in the
 * command-based Open. That method picks one of two private implementations from the forward-only
 * flag and stores it. All public members then forward through the Implementation property, which
 * throws while nothing is open. In the buffered mode, pending changes to the current row are
 * written to the database when the cursor leaves that row, on AddNew, or on an explicit Update.
 * Close and Dispose drop the implementation, and State is derived from whether one is held.
 */
using System;
using System.Linq;
using Renlarex.OfficeLine.Shared.Data;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    public class GenericRecordset : GenericRecord, IGenericRecordset
    {
        #region Private Felder

        private IGenericDevice _device;
        /// <summary>
        /// Remembered so that Clone can open the copy in the same mode.
        /// </summary>
        private bool _isForwardOnlyReadOnly;
        /// <summary>
        /// Set only after a successful Open, so Clone can re-execute a copy of this command.
        /// </summary>
        private IGenericCommand _command;
        /// <summary>
        /// A null value means closed. Every public member except State, Close and Dispose throws
        /// through Implementation while this is null.
        /// </summary>
        private RecordsetImplementation _recordsetImplementation;

        #endregion // Private Felder

        #region Konstruktor

        public GenericRecordset(IGenericDevice device)
        {
            _device = device;
        }

        #endregion // Konstruktor

        #region Open

        /// <summary>
        /// The shortcut overloads fill in defaults: SQL text, no enhanced timeout and field-level
        /// concurrency, unless they take these values as parameters.
        /// </summary>
        public void Open(string query, bool isForwardOnlyReadOnly)
        {
            Open(query, GenericCommandType.SqlString, isForwardOnlyReadOnly, false, DataConcurrencyHandling.FieldLevel);
        }

        public void Open(string query, GenericCommandType queryType, bool isForwardOnlyReadOnly)
        {
            Open(query, queryType, isForwardOnlyReadOnly, false, DataConcurrencyHandling.FieldLevel);
        }

        public void Open(string query, bool isForwardOnlyReadOnly, bool useEnhancedTimeout)
        {
            Open(query, GenericCommandType.SqlString, isForwardOnlyReadOnly, useEnhancedTimeout, DataConcurrencyHandling.FieldLevel);
        }

        public void Open(string query, GenericCommandType queryType, bool isForwardOnlyReadOnly, bool useEnhancedTimeout)
        {
            Open(query, queryType, isForwardOnlyReadOnly, useEnhancedTimeout, DataConcurrencyHandling.FieldLevel);
        }

        public void Open(string query, bool isForwardOnlyReadOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling)
        {
            Open(query, GenericCommandType.SqlString, isForwardOnlyReadOnly, useEnhancedTimeout, concurrencyHandling);
        }

        /// <summary>
        /// Any query type other than StoredProc is treated as SQL text. The command is created from
        /// the device's connection.
        /// </summary>
        public void Open(string query, GenericCommandType queryType, bool isForwardOnlyReadOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling)
        {
            IGenericCommand command;

            if (queryType == GenericCommandType.StoredProc)
                command = _device.GenericConnection.CreateStoredProcCommand(query);
            else
                command = _device.GenericConnection.CreateSqlStringCommand(query);

            Open(command, isForwardOnlyReadOnly, useEnhancedTimeout, concurrencyHandling);
        }

        public void Open(IGenericCommand command, bool isForwardOnlyReadOnly)
        {
            Open(command, isForwardOnlyReadOnly, false, DataConcurrencyHandling.FieldLevel);
        }

        public void Open(IGenericCommand command, bool isForwardOnlyReadOnly, bool useEnhancedTimeout)
        {
            Open(command, isForwardOnlyReadOnly, useEnhancedTimeout, DataConcurrencyHandling.FieldLevel);
        }

        public void Open(IGenericCommand command, bool isForwardOnlyReadOnly, bool useEnhancedTimeout, DataConcurrencyHandling concurrencyHandling)
        {
            // The mode is chosen per call, so reopening an open recordset replaces the previous
            // implementation without closing it.
            if (command == null) throw DataExceptionManager.ArgumentNull("command");

            _isForwardOnlyReadOnly = isForwardOnlyReadOnly;

            if (_isForwardOnlyReadOnly)
                _recordsetImplementation = new ReaderImplementation(_device);
            else
                _recordsetImplementation = new RowSetImplementation(_device, concurrencyHandling);

            // Das Timeout kann nur vor der ungebundenen Ausführung geändert werden
            command.UseEnhancedTimeout = useEnhancedTimeout;

            // For the reader variant this executes the command and moves to the first row. For the
            // row-set variant it loads every row into memory.
            _recordsetImplementation.Open(command);

            _command = command;

        }

        #endregion // Open

        #region Close

        /// <summary>
        /// Can be called repeatedly: after the first call the field is null and nothing further
        /// happens.
        /// </summary>
        public void Close()
        {
            if (_recordsetImplementation != null)
            {
                _recordsetImplementation.Close();
                _recordsetImplementation = null;
            }
        }

        #endregion // Close

        #region IGenericRecordset-Members

        /// <summary>
        /// Re-executes a copy of the stored command instead of copying rows, so the clone sees the
        /// current database contents. The mode flags are ORed: a forward-only source always gives a
        /// forward-only clone, and isReadOnly true forces one. The enhanced timeout and concurrency
        /// handling return to their defaults, false and FieldLevel. A previous successful Open is
        /// required, because _command is null otherwise.
        /// </summary>
        public IGenericRecordset Clone(bool isReadOnly)
        {
            var clone = new GenericRecordset(_device);

            clone.Open(_command.Clone(), _isForwardOnlyReadOnly | isReadOnly);

            return clone;
        }

        public GenericRecordsetState State
        {
            get { return _recordsetImplementation == null ? GenericRecordsetState.Closed : GenericRecordsetState.Open; }
        }

        public ColumnInfo[] GetColumnInfo()
        {
            return Implementation.GetColumnInfo();
        }

        public bool EOF
        {
            get { return Implementation.EOF; }
        }

        public bool BOF
        {
            get { return Implementation.BOF; }
        }

        /// <summary>
        /// For a forward-only recordset this is -1 whenever rows exist, because the reader cannot
        /// know the total.
        /// </summary>
        public int RecordCount
        {
            get { return Implementation.RecordCount; }
        }

        public int FieldCount
        {
            get { return Implementation.FieldCount; }
        }

        public bool Contains(string name)
        {
            return Implementation.Contains(name);
        }

        #region Zugriff auf Felder

        /// <summary>
        /// Writes succeed only in the buffered mode. The reader variant throws on any assignment.
        /// </summary>
        public object this[int index]
        {
            get { return Implementation[index]; }
            set { Implementation[index] = value; }
        }

        public object this[string name]
        {
            get { return Implementation[name]; }
            set { Implementation[name] = value; }
        }

        #endregion // Zugriff auf Felder

        #region Cursor-Bewegungen

        public void MoveNext()
        {
            Implementation.MoveNext();
        }

        public void MoveFirst()
        {
            Implementation.MoveFirst();
        }

        public void MoveLast()
        {
            Implementation.MoveLast();
        }

        public void MovePrevious()
        {
            Implementation.MovePrevious();
        }

        public void Move(int numberOfRecords, GenericRecordsetPositionType startingPoint)
        {
            Implementation.Move(numberOfRecords, startingPoint);
        }

        #endregion // Cursor-Bewegungen

        #region IGenericRowSet-Update-Befehle

        public void AddNew()
        {
            Implementation.AddNew();
        }

        public void Update()
        {
            Implementation.Update();
        }

        public void Delete()
        {
            Implementation.Delete();
        }

        public void CancelUpdate()
        {
            Implementation.CancelUpdate();
        }

        #endregion // IGenericRowSet-Update-Befehle

        #region IGenericRecordset-Values

        /// <summary>
        /// The GetValue overrides reuse the same indexers, so they apply the same position and
        /// deletion checks.
        /// </summary>
        public override object GetValue(int i)
        {
            return Implementation[i];
        }

        public override object GetValue(string name)
        {
            return Implementation[name];
        }

        public override int GetValues(object[] values)
        {
            return Implementation.GetValues(values);
        }

        #endregion // IGenericRecordset-Values

        #endregion // IGenericRecordset-Members

        #region IDisposable Memebers

        /// <summary>
        /// Dispose(bool) closes regardless of the disposing flag. There is no finalizer here, so
        /// only the explicit path runs this cleanup.
        /// </summary>
        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        protected virtual void Dispose(bool disposing)
        {
            Close();
        }

        #endregion // IDisposable-Members

        #region Private implementierung

        /// <summary>
        /// This is the single closed-state check used by nearly every public member.
        /// </summary>
        private RecordsetImplementation Implementation
        {
            get
            {
                if (_recordsetImplementation == null)
                    throw DataExceptionManager.RecordSetIsClosed();

                return _recordsetImplementation;
            }
        }

        #endregion // Private implementierung

        #region Private Klassen

        /// <summary>
        /// Both variants implement the same cursor and update contract, so GenericRecordset never
        /// needs to know which mode it is in.
        /// </summary>
        private abstract class RecordsetImplementation
        {
            private IGenericDevice _device;

            internal abstract void Open(IGenericCommand command);
            internal abstract void Close();

            // Accessors and Updaters
            internal abstract object this[int index] { get; set; }
            internal abstract object this[string name] { get; set; }
            internal abstract int GetValues(object[] values);
            internal abstract ColumnInfo[] GetColumnInfo();

            // Status, Anzahl Datensätze
            internal abstract bool EOF { get; }
            internal abstract bool BOF { get; }
            internal abstract int RecordCount { get; }
            internal abstract int FieldCount { get; }

            internal abstract bool Contains(string name);

            // Navigation
            internal abstract void MoveNext();
            internal abstract void MoveFirst();
            internal abstract void MoveLast();
            internal abstract void MovePrevious();
            internal abstract void Move(int numberOfRecords, GenericRecordsetPositionType startingPoint);

            // Data Update
            internal abstract void AddNew();
            internal abstract void Update();
            internal abstract void Delete();
            internal abstract void CancelUpdate();

            protected RecordsetImplementation(IGenericDevice device)
            {
                _device = device;
            }

            protected IGenericDevice Device
            {
                get { return _device; }
            }
        }

        /// <summary>
        /// The buffered variant holds all rows in a GenericRowSet. _currentRow ranges from -1
        /// (before the first row) to RecordCount (after the last row), and only the values between
        /// those ends point at a real row.
        /// </summary>
        private class RowSetImplementation : RecordsetImplementation
        {
            // SaveStates
            private enum SaveAction
            {
                None = 0,
                /// <summary>
                /// Deleted tells MoveNext that the current row was removed from the list, so the
                /// next row has already moved into the current index.
                /// </summary>
                Deleted = 1,
                Updated = 2,
            }

            private GenericRowSetAdapter _adapter;
            private GenericRowSet _rowSet;
            /// <summary>
            /// Taken from the row-set schema. When it is null, IsUpdateableQuery reports false and
            /// every write path is refused or skipped.
            /// </summary>
            private TableInfo _tableInfo;
            private int _currentRow;
            /// <summary>
            /// The position to return to if a row added by AddNew is cancelled.
            /// </summary>
            private int _lastRow;
            private DataConcurrencyHandling _concurrencyHandling;


            internal RowSetImplementation(IGenericDevice device, DataConcurrencyHandling concurrencyHandling)
                : base(device)
            {
                _concurrencyHandling = concurrencyHandling;
            }

            // Open und Close
            internal override void Open(IGenericCommand command)
            {
                // Testen Diverse da bearbeiten, Daten Holen.
                _rowSet = new GenericRowSet();
                _adapter = new GenericRowSetAdapter(Device);

                // Fill runs the command and loads the complete result into _rowSet before any
                // navigation happens.
                _adapter.Fill(_rowSet, command);

                _tableInfo = _rowSet.Schema.UpdateableTable;

                // With no rows the cursor starts at -1, so both EOF and BOF report true.
                if (_rowSet.Rows.Count > 0)
                    _currentRow = 0;
                else
                    _currentRow = -1;
            }

            internal override void Close()
            {
                if (_adapter != null)
                {
                    // The select command is detached before the adapter is dropped, and the loaded
                    // rows are cleared.
                    _adapter.SelectCommand = null;
                    _adapter = null;
                }

                if (_rowSet != null)
                {
                    _rowSet.Clear();
                    _rowSet = null;
                }
            }

            // Accessors and Updaters
            internal override object this[int index]
            {
                get
                {
                    // ValidateRecord rejects positions outside the rows and rows already marked as
                    // deleted.
                    ValidateRecord();

                    return CurrentRow[index];
                }

                set
                {
                    ValidateRecord();

                    CurrentRow[index] = value;
                }
            }

            internal override object this[string name]
            {
                get
                {
                    ValidateRecord();

                    return CurrentRow[name];
                }

                set
                {
                    ValidateRecord();

                    CurrentRow[name] = value;
                }
            }

            internal override int GetValues(object[] values)
            {
                ValidateRecord();

                return CurrentRow.GetValues(values);
            }

            internal override ColumnInfo[] GetColumnInfo()
            {
                if (_rowSet == null)
                    return null;

                // Copies the column list into a new array.
                return Enumerable.ToArray<ColumnInfo>(_rowSet.Columns);
            }

            // Status, Anzahl Datensätze
            internal override bool EOF
            {
                get
                {
                    // With 3 rows, _currentRow 3 gives EOF, and _currentRow 2 does not. An empty
                    // set is always EOF.
                    return RecordCount == 0 || !(_currentRow < RecordCount);
                }
            }

            internal override bool BOF
            {
                get
                {
                    // BOF is true only before the first row or when the set is empty. A valid
                    // position is therefore neither EOF nor BOF.
                    return RecordCount == 0 || _currentRow < 0;
                }
            }

            internal override int RecordCount
            {
                get { return _rowSet.Rows.Count; }
            }

            internal override int FieldCount
            {
                get { return _rowSet.Columns.Count; }
            }

            internal override bool Contains(string name)
            {
                return _rowSet.Columns.Contains(name);
            }

            // Navigation
            internal override void MoveNext()
            {
                // Example: rows 0 to 2, the cursor at 1, and row 1 deleted. UpdateIfRequired
                // removes row 1 from the list, so the former row 2 now sits at index 1.
                // Incrementing would skip it, so the cursor stays at 1.
                if (EOF) throw DataExceptionManager.RecordSetNoActualSet();

                if (UpdateIfRequired() != SaveAction.Deleted)
                    _currentRow++;
            }

            internal override void MoveFirst()
            {
                // EOF and BOF are both true only for an empty set, because a non-empty cursor
                // cannot be below 0 and at or past the end at once.
                if (EOF && BOF) throw DataExceptionManager.RecordSetNoActualSet();

                // Pending changes are saved before the cursor leaves the row, so they are written
                // even if the cursor jumps.
                UpdateIfRequired();

                _currentRow = 0;
            }

            internal override void MoveLast()
            {
                if (EOF && BOF) throw DataExceptionManager.RecordSetNoActualSet();

                UpdateIfRequired();

                _currentRow = RecordCount - 1;
            }

            internal override void MovePrevious()
            {
                if (BOF) throw DataExceptionManager.RecordSetNoActualSet();

                UpdateIfRequired();

                _currentRow--;
            }

            /// <summary>
            /// Example with 5 rows and the cursor at 2: Next with 4 gives 6, clamped to 5 (after
            /// the last row). Last with -1 gives 3. First with -3 gives -3, clamped to -1. Any
            /// other starting point leaves the target at 0.
            /// </summary>
            internal override void Move(int numberOfRecords, GenericRecordsetPositionType startingPoint)
            {
                if (EOF && BOF) throw DataExceptionManager.RecordSetNoActualSet();

                int newCurrentRow = 0;

                if (startingPoint == GenericRecordsetPositionType.Next)
                    newCurrentRow = _currentRow + numberOfRecords;
                else if (startingPoint == GenericRecordsetPositionType.First)
                    newCurrentRow = numberOfRecords;
                else if (startingPoint == GenericRecordsetPositionType.Last)
                    newCurrentRow = (RecordCount - 1) + numberOfRecords;

                // Bewegung ist über das Aktuelle ende hinaus
                if (newCurrentRow > RecordCount)
                    newCurrentRow = RecordCount;
                else if (newCurrentRow < 0)
                    newCurrentRow = -1;

                // Both checks use the position before the move. From EOF the cursor may only move
                // back, and from BOF it may only move forward.
                if (EOF && newCurrentRow >= RecordCount) throw DataExceptionManager.RecordSetNoActualSet();
                if (BOF && numberOfRecords < 0) throw DataExceptionManager.RecordSetNoActualSet();

                UpdateIfRequired();

                _currentRow = newCurrentRow;
            }

            // Data Update
            internal override void AddNew()
            {
                // Saves the row being left first. The new row is then taken to be the last entry
                // in Rows, so the cursor moves to RecordCount - 1.
                UpdateIfRequired();

                // Neuer Datensatz
                _rowSet.NewRow();

                // Letzte Datensatz merken
                _lastRow = _currentRow;

                // AktuellenDatensatz auf neuen setzten
                _currentRow = RecordCount - 1;
            }

            internal override void Update()
            {
                if (EOF || BOF) throw DataExceptionManager.RecordSetNoActualSet();

                // Without this check, UpdateIfRequired would simply return None and the changes
                // would stay pending without any error.
                if (IsUpdateableQuery() == false) throw DataExceptionManager.RecordSetNotUpdateable();

                UpdateIfRequired();
            }

            internal override void Delete()
            {
                ValidateRecord();

                if (IsUpdateableQuery() == false) throw DataExceptionManager.RecordSetNotUpdateable();

                // The delete is sent to the database at once. Any affected-row count other than 1
                // raises a concurrency exception. The row itself leaves the list only when the
                // cursor next moves.
                if (_adapter.DeleteRow(_tableInfo, CurrentRow) == 1)
                    CurrentRow.SetState(CurrentRow.RowState | GenericRowState.Deleted);
                else
                    throw DataExceptionManager.DataConcurrency();
            }

            /// <summary>
            /// Undoes local state only, by state: modified values are restored, an added row is
            /// removed and the cursor returns to _lastRow, and a deleted row loses its Deleted
            /// flag. The adapter is not called.
            /// </summary>
            internal override void CancelUpdate()
            {
                if (EOF || BOF)
                    return;

                GenericRow current = this.CurrentRow;

                if (current.RowState == GenericRowState.Unchanged)
                    return;

                if (current.RowState == GenericRowState.Modified)
                {
                    current.RejectChanges();
                    return;
                }

                if (current.RowState == GenericRowState.Added)
                {
                    _rowSet.Rows.ListRemove(current);
                    _currentRow = _lastRow;
                    return;
                }

                if (current.RowState == GenericRowState.Deleted)
                {
                    current.SetState(current.RowState & ~GenericRowState.Deleted);
                    return;
                }
            }

            private void ValidateRecord()
            {
                if (EOF || BOF) throw DataExceptionManager.RecordSetNoActualSet();

                if (CurrentRow.RowState == GenericRowState.Deleted)
                    throw DataExceptionManager.RecordSetDeleted();
            }

            /// <summary>
            /// Writes the current row according to its state. Returns None when there is no current
            /// row, when the row is unchanged, or when the query is not updateable; in those cases
            /// the changes stay in the row. Deleted rows are removed from the list, added rows are
            /// inserted, and modified rows are updated. AcceptChanges runs even when the adapter
            /// reports 0 affected rows, in which case the result is None instead of Updated.
            /// </summary>
            private SaveAction UpdateIfRequired()
            {
                if (EOF || BOF)
                    return SaveAction.None;

                GenericRow current = this.CurrentRow;

                if (current.RowState == GenericRowState.Unchanged)
                    return SaveAction.None;

                if (IsUpdateableQuery() == false)
                    return SaveAction.None;

                if (current.RowState == GenericRowState.Deleted)
                {
                    _rowSet.Rows.ListRemove(current);
                    return SaveAction.Deleted;
                }

                SaveAction saveAction = SaveAction.None;

                if (current.RowState == GenericRowState.Added)
                {
                    if (_adapter.InsertRow(_tableInfo, current, true) > 0)
                        saveAction = SaveAction.Updated;
                }
                else if (current.RowState == GenericRowState.Modified)
                {
                    // Row-level concurrency needs a row-version column. Without one the update is
                    // refused before anything is sent to the database.
                    if (!ValidateRowVersionInfo())
                        throw DataExceptionManager.RecordSetRowLevelConcurrencyNotAvailable();

                    if (_adapter.UpdateRow(_tableInfo, current, _concurrencyHandling, true) > 0)
                        saveAction = SaveAction.Updated;
                }

                current.AcceptChanges();

                return saveAction;
            }

            /// <summary>
            /// Has no range check of its own. Callers test EOF and BOF first so that the index is
            /// valid.
            /// </summary>
            private GenericRow CurrentRow
            {
                get { return _rowSet.Rows[_currentRow]; }
            }

            private bool IsUpdateableQuery()
            {
                if (_tableInfo == null)
                    return false;

                // Only tables that can be identified by primary key or by row version accept
                // writes.
                return
                    _tableInfo.UpdateConstraint == DataUpdateConstraint.ByPrimaryKey ||
                    _tableInfo.UpdateConstraint == DataUpdateConstraint.ByRowVersion;
            }

            private Boolean ValidateRowVersionInfo()
            {
                if (_concurrencyHandling != DataConcurrencyHandling.RowLevel)
                    return true;

                return _tableInfo.RowVersionColumn != null;
            }
        }

        /// <summary>
        /// The forward-only variant wraps a reader: it can move only forward and refuses every
        /// write. _hasData is true while the reader is positioned on a row.
        /// </summary>
        private class ReaderImplementation : RecordsetImplementation
        {
            private IGenericReader _reader;
            private bool _hasData;

            internal ReaderImplementation(IGenericDevice device)
                : base(device)
            { }

            // Open und Close
            internal override void Open(IGenericCommand command)
            {
                _reader = command.ExecuteReader(GenericReaderBehaviour.PreferConnectedReader);

                try
                {
                    // Reads the first row at once, so the recordset opens positioned on the first
                    // record as the buffered variant does. If that read fails, the reader is
                    // disposed before the exception is rethrown.
                    _hasData = _reader.Read();
                }
                catch (Exception)
                {
                    if (_reader != null)
                        _reader.Dispose();

                    throw;
                }
            }

            internal override void Close()
            {
                if (_reader != null)
                {
                    _reader.Dispose();
                    _reader = null;
                }
            }

            // Accessors and Updaters
            internal override object this[int index]
            {
                get
                {
                    if (EOF) throw DataExceptionManager.RecordSetNoActualSet();

                    return ((IGenericRecord)_reader)[index];
                }

                // Every write path in this variant throws RecordsetUpdateNotPossible.
                set { throw DataExceptionManager.RecordsetUpdateNotPossible(); }
            }

            internal override object this[string name]
            {
                get
                {
                    if (EOF) throw DataExceptionManager.RecordSetNoActualSet();

                    return ((IGenericRecord)_reader)[name];
                }

                set { throw DataExceptionManager.RecordsetUpdateNotPossible(); }
            }

            internal override int GetValues(object[] values)
            {
                if (EOF) throw DataExceptionManager.RecordSetNoActualSet();

                return _reader.GetValues(values);
            }

            internal override ColumnInfo[] GetColumnInfo()
            {
                if (_reader == null)
                    return null;

                return _reader.GetColumnInfo();
            }

            // Status, Anzahl Datensätze
            internal override bool EOF
            {
                get { return !_hasData; }
            }

            internal override bool BOF
            {
                // This depends only on whether the result has rows at all. Once rows exist, BOF
                // stays false even before any row has been read.
                get { return !_reader.HasRows; }
            }

            internal override int RecordCount
            {
                // -1 stands for an unknown count, and 0 is returned only for an empty result.
                get { return _reader.HasRows ? -1 : 0; }
            }

            internal override int FieldCount
            {
                get { return _reader.FieldCount; }
            }

            internal override bool Contains(string name)
            {
                return _reader.Contains(name);
            }

            // Navigation
            internal override void MoveNext()
            {
                if (EOF) throw DataExceptionManager.RecordSetNoActualSet();

                // Read returns false after the last row. From then on EOF holds and a further
                // MoveNext throws.
                _hasData = _reader.Read();
            }

            internal override void MoveFirst()
            {
                // A forward-only reader cannot go back or jump, so every positioning call other
                // than MoveNext throws.
                throw DataExceptionManager.RecordSetForwardOnlyReadOnly();
            }

            internal override void MoveLast()
            {
                throw DataExceptionManager.RecordSetForwardOnlyReadOnly();
            }

            internal override void MovePrevious()
            {
                throw DataExceptionManager.RecordSetForwardOnlyReadOnly();
            }

            internal override void Move(int numberOfRecords, GenericRecordsetPositionType startingPoint)
            {
                throw DataExceptionManager.RecordSetForwardOnlyReadOnly();
            }

            // Data Update
            internal override void AddNew()
            {
                throw DataExceptionManager.RecordsetUpdateNotPossible();
            }

            internal override void Update()
            {
                throw DataExceptionManager.RecordsetUpdateNotPossible();
            }

            internal override void Delete()
            {
                throw DataExceptionManager.RecordsetUpdateNotPossible();
            }

            internal override void CancelUpdate()
            {
                throw DataExceptionManager.RecordsetUpdateNotPossible();
            }
        }

        #endregion // Private Klassen
    }
}

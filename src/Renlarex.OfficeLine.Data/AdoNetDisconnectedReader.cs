/*
 * Reads every row of every result set from a DbDataReader into memory up front, so the data can
 * still be read after the source reader is closed. Open buffers the first result set as the
 * current one and the remaining sets in a list, and NextResult then steps through that list in
 * order. Row access, names and ordinals all go to whichever cached result set is current. Column
 * schema is captured only for the first result set, and only when SchemaInfo was requested.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.Common;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    // ReSharper disable once ClassWithVirtualMembersNeverInherited.Global
    public sealed class AdoNetDisconnectedReader : GenericRecord, IGenericReader
    {
        #region Nested Types

        /// <summary>
        /// Holds one buffered result set: its rows as object arrays, a cursor that starts before
        /// the first row, the current row and a name-to-index map.
        /// </summary>
        private class ReaderDataCacheItem
        {
            #region private & internal members

            internal ArrayList internalRecords;

            internal int currentRecord;

            internal object[] record;

            internal int fieldCount;

            internal bool hasRows;

            internal NameIndexMap nameIndexMap;

            #endregion

            #region constructor

            public ReaderDataCacheItem()
            {
                internalRecords = new ArrayList();
                currentRecord = -1;
            }

            /// <summary>
            /// Consumes the source reader's current result set to its end, copying only visible
            /// fields. hasRows and the name map are taken before any row is read.
            /// </summary>
            public void Fill(DbDataReader reader)
            {
                fieldCount = reader.VisibleFieldCount;
                record = new object[fieldCount];
                hasRows = reader.HasRows;
                nameIndexMap = new NameIndexMap(reader);

                while(reader.Read())
                {
                    var temp = new object[fieldCount];
                    reader.GetValues(temp);
                    internalRecords.Add(temp);
                }
            }

            #endregion

            /// <summary>
            /// Advances the cursor. Once it passes the last row it returns false and record keeps
            /// the last row; before the first Read, record holds only nulls.
            /// </summary>
            public bool Read()
            {
                if (++currentRecord < internalRecords.Count)
                {
                    record = (object[])internalRecords[currentRecord];
                    return true;
                }

                return false;
            }
        }

        #endregion
        
        #region private & internal members

        private List<ReaderDataCacheItem> _readerDataCache;
        private ReaderDataCacheItem _currentResult;
        /// <summary>
        /// Index in _readerDataCache of the set that the next NextResult switches to; the first
        /// result set is never in that list.
        /// </summary>
        private int _currentResultIndex;
        private ColumnInfo[] _columnInfoArray;

        #endregion

        #region constructor

        internal AdoNetDisconnectedReader()
        {
            _readerDataCache = new List<ReaderDataCacheItem>();
        }

        /// <summary>
        /// The source reader must be positioned on its first result set and is left fully consumed
        /// afterwards. It is not closed here, so closing it stays with the caller.
        /// </summary>
        internal void Open(DbDataReader reader, GenericReaderBehaviour behaviour)
        {
            _currentResult = new ReaderDataCacheItem();
            _currentResult.Fill(reader);

            // The schema table is read after the first set's rows are consumed but before moving
            // on, so it describes the first result set only.
            if ((behaviour & GenericReaderBehaviour.SchemaInfo) == GenericReaderBehaviour.SchemaInfo)
                _columnInfoArray = ColumnInfoAdapter.GetColumnInfo(reader.GetSchemaTable());

            while (reader.NextResult())
            {
                var currentResult = new ReaderDataCacheItem();
                currentResult.Fill(reader);
                _readerDataCache.Add(currentResult);
            }
        }
        #endregion

        #region IGenericReader
        
        public void Close()
        {
            Dispose(true);
        }

        public bool Read()
        {
            return _currentResult.Read();
        }

        /// <summary>
        /// With three result sets the cache holds sets 2 and 3. The first call moves to set 2, the
        /// second to set 3, and the third returns false.
        /// </summary>
        public bool NextResult()
        {
            if (_currentResultIndex < _readerDataCache.Count)
            {
                _currentResult = _readerDataCache[_currentResultIndex++];
                return true;
            }

            return false;
        }

        public int FieldCount => _currentResult.fieldCount;

        public bool HasRows => _currentResult.hasRows;

        public bool Contains(string name) => _currentResult.nameIndexMap.Contains(name);

        public int GetValues(object[] values, string[] names)
        {
            GetNames(names);
            return GetValues(values);
        }

        public int GetNames(string[] names)
        {
            return _currentResult.nameIndexMap.GetNames(names);
        }

        public string GetName(int i) => _currentResult.nameIndexMap.GetName(i);

        public int GetOrdinal(string name) => _currentResult.nameIndexMap.GetIndex(name);

        /// <summary>
        /// Throws unless Open was given SchemaInfo, even when later result sets are current.
        /// </summary>
        public ColumnInfo[] GetColumnInfo()
        {
            if (_columnInfoArray == null) throw DataExceptionManager.SchemaNotAvailable();

            return _columnInfoArray;
        }

        #endregion

        #region IDispose

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Drops the cached rows and the current set, so members that read the current result set
        /// can no longer be used afterwards.
        /// </summary>
        private void Dispose(bool disposing)
        {
            if (disposing == false) return;
            _currentResult = null;

            if (_readerDataCache == null) return;
            _readerDataCache.Clear();
            _readerDataCache = null;
        }

        #endregion

        #region GenericRecord

        public override object GetValue(int i) => _currentResult.record[i];
        public override object GetValue(string name) => GetValue(GetOrdinal(name));

        /// <summary>
        /// Copies fieldCount values from the current row, so values must have at least that many
        /// slots. The return value is the number copied.
        /// </summary>
        public override int GetValues(object[] values)
        {
            if (_currentResult.internalRecords == null) return 0;
            Array.Copy(_currentResult.record, values, _currentResult.fieldCount);
            return _currentResult.fieldCount;
        }
        #endregion
    }
}

/*
 * Exposes an ADODB recordset as a forward-only generic reader. Open captures the recordset and its
 * Fields collection and resets the per-result state, and NextResult reuses it for each following
 * recordset. Read advances the COM cursor, and name lookups go through a name-to-index map built
 * on first use. Values come straight from the fields, except that big integers are converted to
 * long. Disposing closes and releases the current recordset.
 */
namespace Renlarex.OfficeLine.Data {
    using System;
    using System.Globalization;

    using ADODB;

    using Renlarex.OfficeLine.Data.Schema;

    using DataType = ADODB.DataTypeEnum;

    public sealed class AdoComReader : GenericRecord, IGenericReader {
        #region Fields

        private ADODB.Recordset _recordset;
        private Fields _fields;
        /// <summary>
        /// ADO opens a recordset already positioned on its first row, so the first Read must not
        /// move.
        /// </summary>
        private bool _firstRecord;
        private int _fieldCount;
        private bool _hasRows;
        private bool _isEOF;
        private NameIndexMap _nameIndexMap;
        #endregion

        #region Construdctors

        internal AdoComReader() {
            _firstRecord = true;
        }

        internal void Open(ADODB.Recordset recordset) {
            if(recordset == null) {
                throw DataExceptionManager.ArgumentNull("recordset");
            }
            _fieldCount = 0;
            _recordset = recordset;
            _fields = _recordset.Fields;
            _firstRecord = true;
            // EOF at open means an empty result: HasRows is false and the first Read returns
            // false.
            _isEOF = _recordset.EOF;
            _hasRows = !_isEOF;
            _nameIndexMap = null;
        }
        #endregion

        private NameIndexMap NameIndexMap {
            get {
                if(_nameIndexMap == null) {
                    _nameIndexMap = new NameIndexMap(_recordset);
                }
                return _nameIndexMap;
            }
        }
        #region IGenericReader Members

        public void Close() {
            Dispose(true);
        }

        public bool Read() {
            if(_isEOF) {
                return false;
            }

            // With two rows, the first Read returns true without moving. The second calls MoveNext
            // and returns true. The third reaches EOF and returns false, as does every later call.
            if(_firstRecord) {
                _firstRecord = false;
                return true;
            }

            _recordset.MoveNext();

            if(_recordset.EOF) {
                _isEOF = true;
                return false;
            }

            return true;
        }

        public bool NextResult() {
            object recordsAffected;

            // A null recordset means there are no further results. Otherwise Open resets the
            // cursor flags, field count and name map for the new one.
            var result = _recordset.NextRecordset(out recordsAffected);
            if(result == null) {
                return false;
            }

            Open(result);
            return true;
        }

        public int FieldCount {
            get {
                // Zero also means "not yet read", so the count is fetched once per result, or on
                // every call when the result has no fields.
                if(_fieldCount == 0) {
                    _fieldCount = _fields.Count;
                }

                return _fieldCount;
            }
        }

        public bool HasRows {
            get {
                return _hasRows;
            }
        }

        public bool Contains(string name) {
            return NameIndexMap.Contains(name);
        }

        /// <summary>
        /// Fills the names first and then the values, both in the same field order.
        /// </summary>
        public int GetValues(object[] values, string[] names) {
            GetNames(names);

            return GetValues(values);
        }

        public int GetNames(string[] names) {
            return NameIndexMap.GetNames(names);
        }

        public string GetName(int i) {
            return NameIndexMap.GetName(i);
        }

        public int GetOrdinal(string name) {
            return NameIndexMap.GetIndex(name);
        }

        public ColumnInfo[] GetColumnInfo() {
            return ColumnInfoAdapter.GetColumnInfo(_recordset);
        }
        #endregion

        #region IDisposable Members

        public void Dispose() {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        private void Dispose(bool disposing) {
            AdoComHelper.CloseAndReleaseRecordset(_recordset);
            _recordset = null;
        }
        ~AdoComReader() {
            Dispose(false);
        }
        #endregion

        public override object GetValue(int i) {
            return GetValue(_fields[i]);
        }

        public override object GetValue(string name) {
            return GetValue(_fields[name]);
        }

        public override int GetValues(object[] values) {
            if(values == null) {
                throw DataExceptionManager.ArgumentNull("values");
            }

            // After Dispose the recordset is null, so no values are copied.
            if(_recordset == null) {
                return 0;
            }

            // Copies only as many fields as both sides hold; with 5 fields and a 3-slot array, 3
            // is returned.
            var count = Math.Min(FieldCount, values.Length);

            for(var i = 0; i < count; i++) {
                values[i] = this.GetValue(i);
            }
            return count;
        }

        private static object GetValue(Field field) {
            // Non-null big integers are converted so callers always get a long.
            if(field.Type == DataType.adBigInt && !Convert.IsDBNull(field.Value)) {
                return Convert.ToInt64(field.Value, CultureInfo.InvariantCulture);
            }

            return field.Value;
        }
    }
}

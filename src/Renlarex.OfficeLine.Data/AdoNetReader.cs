/*
 * Forwards reads to a live DbDataReader, so rows are fetched as they are consumed and the source
 * reader must stay open until this wrapper is closed. Open hands the reader over, and Close or
 * Dispose closes it. Column schema is built from the reader's schema table on the first request
 * and then cached.
 */
using System;
using System.Data.Common;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
    // ReSharper disable once ClassWithVirtualMembersNeverInherited.Global
    public sealed class AdoNetReader : GenericRecord, IGenericReader
    {
        #region private & internal members

        private DbDataReader _reader;
        private ColumnInfo[] _columnInfoArray;

        #endregion

        #region constructor

        internal AdoNetReader()
        {
        }

        internal void Open(DbDataReader reader)
        {
            _reader = reader;
        }
        #endregion

        #region IGenericReader

        public void Close()
        {
            Dispose(true);
        }

        public bool Read()
        {
            return _reader.Read();
        }

        public bool NextResult()
        {
            return _reader.NextResult();
        }

        public int FieldCount => _reader.VisibleFieldCount;

        public bool HasRows => _reader.HasRows;

        /// <summary>
        /// A missing column is detected by catching the IndexOutOfRangeException that GetOrdinal
        /// throws, not by searching the names.
        /// </summary>
        public bool Contains(string name)
        {
            try
            {
                _reader.GetOrdinal(name);
                return true;
            }
            catch (IndexOutOfRangeException)
            {
                return false;
            }
        }

        public int GetValues(object[] values, string[] names)
        {
            GetNames(names);
            return GetValues(values);
        }

        /// <summary>
        /// names must have room for VisibleFieldCount entries. With no reader set it returns 0 and
        /// leaves names untouched.
        /// </summary>
        public int GetNames(string[] names)
        {
            if (_reader == null) return 0;

            for (int i = 0; i < _reader.VisibleFieldCount; i++)
            {
                names[i] = _reader.GetName(i);
            }

            return _reader.VisibleFieldCount;
        }

        public string GetName(int i) => _reader.GetName(i);

        public int GetOrdinal(string name) => _reader.GetOrdinal(name);

        /// <summary>
        /// The schema is built once and reused. Later NextResult calls do not refresh it, so it
        /// describes the result set that was current at the first call.
        /// </summary>
        public ColumnInfo[] GetColumnInfo()
        {
            if (_columnInfoArray == null) _columnInfoArray = ColumnInfoAdapter.GetColumnInfo(_reader.GetSchemaTable());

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
        /// Only explicit disposal closes the source reader; the finalizer's Dispose(false) returns
        /// at once.
        /// </summary>
        private void Dispose(bool disposing)
        {
            if (disposing == false) return;
            _reader?.Close();
            _reader = null;
        }

        ~AdoNetReader()
        {
            Dispose(false);
        }
        #endregion

        #region GenericRecord

        public override object GetValue(int i) => _reader.GetValue(i);

        public override object GetValue(string name) => GetValue(_reader.GetOrdinal(name));

        public override int GetValues(object[] values)
        {
            if (values == null) throw DataExceptionManager.ArgumentNull("values");
            if (_reader == null) return 0;

            return _reader.GetValues(values);
        }

        /// <summary>
        /// A first GetBytes call with a null buffer returns the field length, which sizes the
        /// result array, and a second call reads the whole field. A DBNull field gives an empty
        /// array, not null.
        /// </summary>
        public override byte[] GetBytes(int i)
        {
            if (IsDBNull(i)) return new byte[0];

            var fieldLength = _reader.GetBytes(i, 0, null, 0, 0);
            var result = new byte[fieldLength];
            _reader.GetBytes(i, 0, result, 0, (int)fieldLength);
            return result;
        }

        public override byte[] GetBytes(string name)
        {
            return GetBytes(_reader.GetOrdinal(name));
        }
        #endregion
    }
}

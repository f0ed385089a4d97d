using System;
using System.Globalization;
using ADODB;

using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Helper class to read (in chunks) a <see cref="Recordset"/> manually.
	/// </summary>
	/// <remarks>
	/// This class can be used to read a <see cref="Recordset"/> manually using the reading
	/// chunks method .GetRows. Its recommended using (and read all available chunks) with
	/// 'Read' methods like a DataReader.
	/// </remarks>
	public sealed class AdoComChunkReader : GenericRecord, IGenericReader, IGenericRecord, IDisposable
	{
		ADODB.Recordset _recordset;
		ADODB.Fields _fields;
		int _fieldCount;
		bool _hasRows;
		bool _isEOF;
		object[,] _values;
		ADODBDataType[] _fieldDataType;
		object[] _columnsToGet;
		NameIndexMap _nameIndexMap;

		#region Constructor

		internal AdoComChunkReader()
		{
		}

		internal void Open(ADODB.Recordset recordset)
		{
			if (recordset == null) {
				throw DataExceptionManager.ArgumentNull("recordset");
			}
			_recordset = recordset;
			_fields = _recordset.Fields;
			_fieldCount = _fields.Count;
			_isEOF = _recordset.EOF;
			_hasRows = !_isEOF;

			if (_hasRows) {
				#region Load Metadata
				_columnsToGet = new object[_fieldCount];
				_fieldDataType = new ADODBDataType[_fieldCount];
				_nameIndexMap = new NameIndexMap(_fieldCount);
				for (int i = 0; i < _fieldCount; i++) {
					ADODB.Field field = _fields[i];
					_nameIndexMap.Add(field.Name, i);
					_fieldDataType[i] = (ADODBDataType)field.Type;
					_columnsToGet[i] = i;
				}
				#endregion
			}
		}

		void LoadRow()
		{
			_values = (object[,])_recordset.GetRows(1, 0, _columnsToGet);
		}
		#endregion

		NameIndexMap NameIndexMap
		{
			get {
				if (_nameIndexMap == null) {
					_nameIndexMap = new NameIndexMap(_recordset);
				}
				return _nameIndexMap;
			}
		}

		#region IDataReader

		/// <summary>
		/// Closes the object.
		/// </summary>
		public void Close()
		{
			Dispose(true);
		}

		/// <summary>
		/// Advances the data reader to the next record.
		/// </summary>
		/// <returns> </returns>
		/// <remarks>
		/// The initial position of the object, which is before the first record,
		/// is simulated by the internal method 'LoadRow'. This means
		/// so the first call to this method moves to the first record.
		/// This method is typically called in a while loop, 
		/// because by default a object has only one record set.
		/// </remarks>
		public bool Read()
		{
			if (_isEOF) {
				return false;
			}
			LoadRow();
			_isEOF = _recordset.EOF;
			return true;
		}

		/// <summary>
		/// Advances the data reader to the next available record set.
		/// </summary>
		/// <returns>True if more record sets are available, else false</returns>
		public bool NextResult()
		{
			object recordsAffected;
			ADODB.Recordset rs = _recordset.NextRecordset(out recordsAffected);
			if (rs == null) {
				return false;
			}
			Open(rs);
			return true;
		}

		/// <summary>
		/// Gets the number of columns in the object
		/// </summary>.
		public int FieldCount
		{
			get {
				return _fieldCount;
			}
		}

		/// <summary>
		/// Indicates if the object contains any rows at all
		/// </summary>.
		public bool HasRows
		{
			get {
				return _hasRows;
			}
		}
		#endregion

		#region IDataRecord

		/// <summary>
		/// Verifies if the requested name exists.
		/// </summary>
		public bool Contains(string name)
		{
			return NameIndexMap.Contains(name);
		}

		/// <summary>
		/// Fill an 'array' of values.
		/// </summary>
		/// <param name="values">Output 'array' for values</param>
		/// <param name="names">Array with names to filter</param>
		/// <returns></returns>
		public int GetValues(object[] values, string[] names)
		{
			GetNames(names);
			return this.GetValues(values);
		}

		/// <summary>
		/// Fill names array with the field columns.
		/// </summary>
		public int GetNames(string[] names)
		{
			return NameIndexMap.GetNames(names);
		}

		/// <summary>
		///  Gets the name of the field in the requested position.
		/// </summary>
		public string GetName(int i)
		{
			return NameIndexMap.GetName(i);
		}

		/// <summary>
		/// Gets the column ordinal, given the name of the column.
		/// </summary>
		public int GetOrdinal(string name)
		{
			return NameIndexMap.GetIndex(name);
		}

		/// <summary>
		/// All exisiting ADO Column information for the current query.
		/// </summary>
		public ColumnInfo[] GetColumnInfo()
		{
			return ColumnInfoAdapter.GetColumnInfo(_recordset);
		}
		#endregion

		#region IDisposable

		/// <summary>
		/// Closes the object.
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
			GC.SuppressFinalize(this);
		}

		void Dispose(bool disposing)
		{
			AdoComHelper.CloseAndReleaseRecordset(_recordset);
			_recordset = null;
		}

		/// <summary>
		/// Releases the unmanaged resources allocated by the <see cref="AdoComChunkReader"/> class and optionally
		/// releases the managed resources.
		/// </summary>
		~AdoComChunkReader()
		{
			Dispose(false);
		}
		#endregion IDisposable

		#region GenericRecord

		/// <summary>
		/// Returns the object 'i'th row.
		/// </summary>
		/// <param name="i">Col position to get</param>
		/// <returns>The value</returns>
		public override object GetValue(int i)
		{
			if (_fieldDataType[i] == ADODBDataType.adBigInt && _values[i, 0] != DBNull.Value) {
				return Convert.ToInt64(_values[i, 0], CultureInfo.InvariantCulture);
			}
			return _values[i, 0];
		}

		/// <summary>
		/// Returns the object 'name'th row.
		/// </summary>
		/// <param name="name">Col name to get</param>
		/// <returns>The value</returns>
		public override object GetValue(string name)
		{
			return GetValue(GetOrdinal(name));
		}

		/// <summary>
		/// Fill an 'array' of values.
		/// </summary>
		/// <returns></returns>
		public override int GetValues(object[] values)
		{
			if (values == null) {
				throw DataExceptionManager.ArgumentNull("values");
			}
			if (_recordset == null) {
				return 0;
			}
			int ret = Math.Min(this.FieldCount, values.Length);
			for (int i = 0; i < ret; i++) {
				values[i] = GetValue(i);
			}
			return ret;
		}
		#endregion
	}
}

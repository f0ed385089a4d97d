namespace Renlarex.OfficeLine.Data
{
    using System;
    using System.Collections.Generic;
    using System.Data;

    /// <summary>
    /// Maps the column names of a result to their ordinals and back. Names compare ignoring case;
    /// when two columns share a name, the first one is found, as with a data reader.
    /// </summary>
    public class NameIndexMap
    {
        private readonly List<string> _names;
        private readonly Dictionary<string, int> _indexes;

        public NameIndexMap(int fieldCount)
        {
            _names = new List<string>(fieldCount);
            _indexes = new Dictionary<string, int>(fieldCount, StringComparer.OrdinalIgnoreCase);
        }

        public NameIndexMap(IDataRecord record)
            : this(record == null ? 0 : record.FieldCount)
        {
            if (record == null) throw DataExceptionManager.ArgumentNull("record");

            for (int i = 0; i < record.FieldCount; i++)
            {
                Add(record.GetName(i), i);
            }
        }

        public NameIndexMap(ADODB.Recordset recordset)
            : this(recordset == null ? 0 : recordset.Fields.Count)
        {
            if (recordset == null) throw DataExceptionManager.ArgumentNull("recordset");

            ADODB.Fields fields = recordset.Fields;
            for (int i = 0; i < fields.Count; i++)
            {
                Add(fields[i].Name, i);
            }
        }

        public int Count => _names.Count;

        public void Add(string name, int index)
        {
            while (_names.Count <= index)
            {
                _names.Add(null);
            }
            _names[index] = name;

            if (name != null && !_indexes.ContainsKey(name))
            {
                _indexes.Add(name, index);
            }
        }

        public bool Contains(string name)
        {
            return name != null && _indexes.ContainsKey(name);
        }

        /// <summary>
        /// The ordinal of the column; an unknown name throws IndexOutOfRangeException.
        /// </summary>
        public int GetIndex(string name)
        {
            int index;
            if (name == null || !_indexes.TryGetValue(name, out index))
            {
                throw new IndexOutOfRangeException(name);
            }
            return index;
        }

        public string GetName(int index)
        {
            return _names[index];
        }

        /// <summary>
        /// Copies the names into the array, as many as fit, and returns how many were copied.
        /// </summary>
        public int GetNames(string[] names)
        {
            if (names == null) throw DataExceptionManager.ArgumentNull("names");

            int count = Math.Min(names.Length, _names.Count);
            _names.CopyTo(0, names, 0, count);
            return count;
        }
    }
}

/*
 * Holds per-column schema metadata and a collection that looks columns up by name. The metadata
 * covers name, source table and column, position, length, nullability, key and flag values, and
 * CLR type. ColumnInfo is a plain serializable value holder whose Clone copies every field into a
 * new instance. ColumnInfoCollection keys each entry by its Name, ignoring case under the
 * invariant culture, so two columns differing only in case cannot both be added.
 */
namespace Renlarex.OfficeLine.Data.Schema
{
    using System;
    using System.Collections.ObjectModel;
    using Renlarex.Core.Tools;

    [Serializable]
    public class ColumnInfo
    {
        #region Member

        private string _name;
        /// <summary>
        /// Left null by the parameterless and name-only constructors. The full constructor sets it
        /// to the column name.
        /// </summary>
        private string _baseColumnName;
        /// <summary>
        /// Left null by the two short constructors and set to an empty string by the full one.
        /// </summary>
        private string _baseTableName;
        private int _ordinalPosition;
        private bool _isReadOnly;
        private bool _allowDBNull;
        private bool _isPrimaryKey;
        private bool _isUserDefined;
        private bool _isRowVersion;
        private bool _isTan;
        private bool _isMandant;
        private bool _isAutoIncrement;
        private bool _isLong;
        private Type _dataType;
        private bool _isMultiLine;
        /// <summary>
        /// Defaults to int.MaxValue for the parameterless and name-only constructors, so columns
        /// built by those report the largest possible length. The full constructor overwrites it.
        /// </summary>
        private int _maxLength = int.MaxValue;

        #endregion

        #region Ctor

        /// <summary>
        /// Leaves every field at its default except MaxLength, which stays int.MaxValue.
        /// </summary>
        public ColumnInfo() : base()
        {
        }
        /// <summary>
        /// Sets only the name. Every flag stays false, OrdinalPosition is 0, DataType is null and
        /// MaxLength keeps int.MaxValue.
        /// </summary>
        public ColumnInfo(string name)
        {
            this._name = name;
        }
        /// <summary>
        /// Assigns each argument to its field. BaseColumnName starts equal to name and
        /// BaseTableName starts as an empty string.
        /// </summary>
        public ColumnInfo(string name, int ordinalPosition, bool isReadOnly, int maxLength,
                                bool allowDBNull, bool isPrimaryKey, bool isUserDefined, bool isRowVersion, bool isTan, bool isMandant,
                                bool isAutoIncrement, bool isLong, Type dataType, bool isMultiLine)
        {
            this._name = name;
            this._baseColumnName = name;
            this._baseTableName = string.Empty;
            this._ordinalPosition = ordinalPosition;
            this._isReadOnly = isReadOnly;
            this._maxLength = maxLength;
            this._allowDBNull = allowDBNull;
            this._isPrimaryKey = isPrimaryKey;
            this._isUserDefined = isUserDefined;
            this._isRowVersion = isRowVersion;
            this._isTan = isTan;
            this._isMandant = isMandant;
            this._isAutoIncrement =isAutoIncrement;
            this._isLong = isLong;
            this._dataType = dataType;
            this._isMultiLine = isMultiLine;
        }

        #endregion

        #region Interface Property

        /// <summary>
        /// Also the key in ColumnInfoCollection. Changing it after the column is added does not
        /// re-key the entry, so lookups keep using the name it had when added.
        /// </summary>
        public string Name
        {
            get
            {
                return this._name;
            }
            set
            {
                this._name = value;
            }
        }
        public string BaseColumnName
        {
            get
            {
                return this._baseColumnName;
            }
            set
            {
                this._baseColumnName = value;
            }
        }
        public string BaseTableName
        {
            get
            {
                return this._baseTableName;
            }
            set
            {
                this._baseTableName = value;
            }
        }
        public int OrdinalPosition
        {
            get
            {
                return this._ordinalPosition;
            }
            set
            {
                this._ordinalPosition = value;
            }
        }
        public bool IsReadOnly
        {
            get
            {
                return this._isReadOnly;
            }
            set
            {
                this._isReadOnly = value;
            }
        }
        public int MaxLength
        {
            get
            {
                return this._maxLength;
            }
            set
            {
                this._maxLength = value;
            }
        }
        public bool AllowDBNull
        {
            get
            {
                return this._allowDBNull;
            }
            set
            {
                this._allowDBNull = value;
            }
        }
        public bool IsPrimaryKey
        {
            get
            {
                return this._isPrimaryKey;
            }
            set
            {
                this._isPrimaryKey = value;
            }
        }
        public bool IsUserDefined
        {
            get
            {
                return this._isUserDefined;
            }
            set
            {
                this._isUserDefined = value;
            }
        }
        public bool IsRowVersion
        {
            get
            {
                return this._isRowVersion;
            }
            set
            {
                this._isRowVersion = value;
            }
        }
        public bool IsTan
        {
            get
            {
                return this._isTan;
            }
            set
            {
                this._isTan = value;
            }
        }
        public bool IsMandant
        {
            get
            {
                return this._isMandant;
            }
            set
            {
                this._isMandant = value;
            }
        }
        public bool IsAutoIncrement
        {
            get
            {
                return this._isAutoIncrement;
            }
            set
            {
                this._isAutoIncrement = value;
            }
        }
        public bool IsLong
        {
            get
            {
                return this._isLong;
            }
            set
            {
                this._isLong = value;
            }
        }
        public Type DataType
        {
            get
            {
                return this._dataType;
            }
            set
            {
                this._dataType = value;
            }
        }
        public bool IsMultiLine
        {
            get
            {
                return this._isMultiLine;
            }
            set
            {
                this._isMultiLine = value;
            }
        }

        #endregion

        #region Interface Method

        /// <summary>
        /// Routes through the full constructor, which resets BaseColumnName to Name and
        /// BaseTableName to empty, so both are copied afterwards. Without those two assignments, a
        /// clone of a column whose BaseColumnName differs from Name would get Name instead.
        /// DataType is shared by reference, as Type objects are.
        /// </summary>
        public ColumnInfo Clone()
        {
            var ci = new ColumnInfo(this.Name, this.OrdinalPosition, this.IsReadOnly, this.MaxLength, this.AllowDBNull,
                                    this.IsPrimaryKey, this.IsUserDefined, this.IsRowVersion, this.IsTan, this.IsMandant,
                                    this.IsAutoIncrement, this.IsLong, this.DataType, this.IsMultiLine);
            ci.BaseTableName   = this.BaseTableName;
            ci.BaseColumnName   = this.BaseColumnName;

            return ci;
        }

        #endregion
    }
    /// <summary>
    /// Lookups use a case-insensitive invariant-culture comparer, so "ID" and "id" refer to the
    /// same entry.
    /// </summary>
    public class ColumnInfoCollection : KeyedCollection<string, ColumnInfo>
    {
        public ColumnInfoCollection() : base(StringComparer.Create(System.Globalization.CultureInfo.InvariantCulture, true)) { }
        #region Interface KeyedCollection

        protected override string GetKeyForItem(ColumnInfo item)
        {
            return item.Name;
        }

        #endregion

        #region Interface Methods

        /// <summary>
        /// Adds items in array order through the single-item Add. A duplicate name throws
        /// ArgumentException partway, leaving earlier items in the collection.
        /// </summary>
        public void Add(ColumnInfo[] columnInfoArray)
        {
            foreach (ColumnInfo item in columnInfoArray)
            {
                this.Add(item);
            }
        }

        /// <summary>
        /// Returns null instead of throwing when no column has the name, compared ignoring case.
        /// For example, TryGetItem("name") finds a column added as "Name".
        /// </summary>
        public ColumnInfo TryGetItem(string name)
        {
            if (this.Contains(name))
            {
                return this[name];
            }
            return null;
        }

        #endregion
    }
}

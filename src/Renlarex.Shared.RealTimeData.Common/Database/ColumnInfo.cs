/*
 * Holds the schema description of one database column as named values in a DataContainer, keyed by
 * the column name. The long constructor fills every flag at once and is what TableInfo.AddColumn
 * builds from its parameter list, and the properties then read and write the same slots.
 */
using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common.Database
{
	[Serializable]
	public class ColumnInfo : DataContainer
	{
		public ColumnInfo()
		{
		}

		/// <summary>
		/// Sets only the name and the key; every other slot stays unset until a property writes it.
		/// </summary>
		public ColumnInfo(string name)
		{
			KeyValue = name;
			this["Name"] = name;
		}

		public ColumnInfo(
			String name,
			Int32 ordinalPosition,
			Boolean isReadOnly,
			Int32 maxLength,
			Boolean allowDbNull,
			Boolean isPrimaryKey,
			Boolean isUserDefined,
			Boolean isRowVersion,
			Boolean isTan,
			Boolean isMandant,
			Boolean isAutoIncrement,
			Boolean isLong,
			String dataTypeName,
			String sqlTypeName,
			String sqlExpression)
		{
			KeyValue = name;
			this["Name"] = name;
			// BaseColumnName starts equal to the name and BaseTableName starts empty;
			// TableInfo.AddColumn replaces an empty BaseTableName with the table name when the
			// column is added.
			this["BaseColumnName"] = name;
			this["BaseTableName"] = String.Empty;
			this["OrdinalPosition"] = ordinalPosition;
			this["IsReadOnly"] = isReadOnly;
			this["MaxLength"] = maxLength;
			this["AllowDbNull"] = allowDbNull;
			this["IsPrimaryKey"] = isPrimaryKey;
			this["IsUserDefined"] = isUserDefined;
			this["IsRowVersion"] = isRowVersion;
			this["IsTan"] = isTan;
			this["IsMandant"] = isMandant;
			this["IsAutoIncrement"] = isAutoIncrement;
			this["IsLong"] = isLong;
			this["DataTypeName"] = dataTypeName;
			this["SqlTypeName"] = sqlTypeName;
			this["SqlExpression"] = sqlExpression;
		}

		public String Name
		{
			get { return GetValue<String>("Name"); }
			// Name is the only setter that also updates KeyValue, keeping the key equal to the
			// name; changing BaseColumnName or any flag leaves the key alone.
			set
			{
				this["Name"] = value;
				KeyValue = value;
			}
		}

		public String BaseColumnName
		{
			get { return GetValue<String>("BaseColumnName"); }
			set { this["BaseColumnName"] = value; }
		}

		public String BaseTableName
		{
			get { return GetValue<String>("BaseTableName"); }
			set { this["BaseTableName"] = value; }
		}

		public Int32 OrdinalPosition
		{
			get { return GetValue<Int32>("OrdinalPosition"); }
			set { this["OrdinalPosition"] = value; }
		}

		public Boolean IsReadOnly
		{
			get { return GetValue<Boolean>("IsReadOnly"); }
			set { this["IsReadOnly"] = value; }
		}

		public Int32 MaxLength
		{
			get { return GetValue<Int32>("MaxLength"); }
			set { this["MaxLength"] = value; }
		}

		/// <summary>
		/// No constructor writes IsBoolean, so it holds only what is set through this property or
		/// loaded into the container.
		/// </summary>
		public Boolean IsBoolean
		{
			get { return GetValue<Boolean>("IsBoolean"); }
			set { this["IsBoolean"] = value; }
		}

		public Boolean AllowDbNull
		{
			get { return GetValue<Boolean>("AllowDbNull"); }
			set { this["AllowDbNull"] = value; }
		}

		/// <summary>
		/// TableInfo.AddColumn reads IsPrimaryKey, IsUserDefined, IsTan, IsMandant, IsRowVersion,
		/// IsAutoIncrement and IsReadOnly at the moment of adding, so these flags must be set
		/// before the column is added for them to count there.
		/// </summary>
		public Boolean IsPrimaryKey
		{
			get { return GetValue<Boolean>("IsPrimaryKey"); }
			set { this["IsPrimaryKey"] = value; }
		}

		public Boolean IsUserDefined
		{
			get { return GetValue<Boolean>("IsUserDefined"); }
			set { this["IsUserDefined"] = value; }
		}

		public Boolean IsRowVersion
		{
			get { return GetValue<Boolean>("IsRowVersion"); }
			set { this["IsRowVersion"] = value; }
		}

		public Boolean IsTan
		{
			get { return GetValue<Boolean>("IsTan"); }
			set { this["IsTan"] = value; }
		}

		public Boolean IsMandant
		{
			get { return GetValue<Boolean>("IsMandant"); }
			set { this["IsMandant"] = value; }
		}

		public Boolean IsAutoIncrement
		{
			get { return GetValue<Boolean>("IsAutoIncrement"); }
			set { this["IsAutoIncrement"] = value; }
		}

		public Boolean IsLong
		{
			get { return GetValue<Boolean>("IsLong"); }
			set { this["IsLong"] = value; }
		}

		public String DataTypeName
		{
			get { return GetValue<String>("DataTypeName"); }
			set { this["DataTypeName"] = value; }
		}

		public String SqlTypeName
		{
			get { return GetValue<String>("SqlTypeName"); }
			set { this["SqlTypeName"] = value; }
		}

		public String SqlExpression
		{
			get { return GetValue<String>("SqlExpression"); }
			set { this["SqlExpression"] = value; }
		}
	}
}

using System;

using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data
{
	/// <summary>
	/// Provides a basic implementation for IDataValueFormatter. The diferences with respect to base class is that
	/// in this class there are not any null values.
	/// </summary>
	public class DataValueFormatterNotNull : IDataValueFormatter
	{
		readonly DataValueFormattingOptions _dataValueFormatting;

		/// <summary>
		/// Create and initialize a new <see cref="DataValueFormatterNotNull"/> with default
		/// options.
		/// </summary>
		public DataValueFormatterNotNull()
			: this(DataValueFormattingOptions.InvalidDateToNullDate)
		{}

		/// <summary>
		/// Create and initialize a new <see cref="DataValueFormatterNotNull"/> with special
		/// formatting rules for date types.
		/// </summary>
		public DataValueFormatterNotNull(DataValueFormattingOptions dateValueFormatting)
		{
			_dataValueFormatting = dateValueFormatting;
		}

		/// <summary>
		/// Retrieves a value from source <paramref name="column"/> properties for formatting it.
		/// </summary>
		/// <param name="column">Column definition of the target column.</param>
		/// <param name="value">Original data value.</param>
		/// <returns>Data value already formatted.</returns>
		public virtual object FormatValue(ColumnInfo column, object value)
		{
			if (column == null) {
				throw DataExceptionManager.ArgumentNull("column");
			}

			Type type = column.DataType;

			if (type == typeof(string)) {
				return ConversionHelper.ToString(value);
			} else if (type == typeof(decimal)) {
				return ConversionHelper.ToDecimal(value);
			} else if (type == typeof(int)) {
				return ConversionHelper.ToInt32(value);
			} else if (type == typeof(short)) {
				return ConversionHelper.ToInt16(value);
			} else if (type == typeof(DateTime)) {
				return FormatDateTimeValue(value);
			} else if (type == typeof(FixDigitsNumber)) {
				return ConversionHelper.ToFixDigitsNumber(value);
			} else if (type == typeof(double)){
				return ConversionHelper.ToDouble(value);
			} else if (type == typeof(float)) {
				return ConversionHelper.ToSingle(value);
			} else if (type == typeof(bool)) {
				return ConversionHelper.ToBoolean(value);
			}  else if (type == typeof(byte)) {
				if ((value == null) || (value == DBNull.Value)) {
					return (byte)0;
				} 
				return value;
			}
			return value;
		}

		private object FormatDateTimeValue(object value)
		{
			if (_dataValueFormatting == DataValueFormattingOptions.InvalidDateToNullDate) {
				return ConversionHelper.ToDateTime(value);
			} else {
				if (DateTimeHelper.IsDate(value)) {
					return value;
				} else {
					return null;
				}
			}
		}
	}
}

/*
 * Represents backend data rows and sets of rows, each with column info that is created on first
 * use. A row decides whether it passes a set of field filters. Each filter compares the field's
 * value with the filter text after converting both to the filter's system type, or does a
 * case-insensitive text test. ToString writes the row's fields, or uses a caller-supplied
 * callback, and GetRowStringHash returns the same text.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Database;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Represents one data row of backend contents.
    /// </summary>
    [Serializable]
    public class Row : DataContainer
    {
        /// <summary>
        /// Holds the column info behind Columns and stays null until that property is first read.
        /// </summary>
        private ColumnInfoCollection _columns;

        #region Construction
        /// <summary>
        /// Create a new instance of Row.
        /// </summary>
        public Row()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Create a new instance of Row.
        /// </summary>
        public Row(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        public Row(IDataContainerElement container)
            : base(container)
        {
        }
        #endregion Construction

        public bool Cancel { get; set; }

        public string CancelMessage { get; set; }

        public bool IsChanged { get; set; }

        public ColumnInfoCollection Columns
        {
            // The first read creates an empty collection. Setting null only makes the next read
            // create a fresh one, so the getter never returns null.
            get { return _columns ?? (_columns = new ColumnInfoCollection()); }
            set { _columns = value; }
        }

        /// <summary>
        /// A null or empty filter set matches every row. Otherwise every filter must match, and All
        /// stops at the first filter that fails.
        /// </summary>
        public bool IsMatch(FieldFilters filters)
        {
            if (filters == null)
                return true;
            if (filters.Count == 0)
                return true;

            return filters.All(IsMatch);
        }

        public bool IsMatch(FieldFilter filter)
        {
            // A filter on a field the row lacks is logged as a warning and counted as a match, so
            // it never removes the row.
            if (!ContainsField(filter.FieldName))
            {
                TraceLog.Logger.Warning(String.Format("The data row doesn't contains a '{0}' field.", filter.FieldName));
                return true;
            }

            var value = this[filter.FieldName];

            switch (filter.FilterType)
            {
                case Enumerations.FilterType.Equal:
                    return Compare(value, filter.FilterValue1, filter.SystemType) == 0;
                case Enumerations.FilterType.Unequal:
                    return Compare(value, filter.FilterValue1, filter.SystemType) != 0;
                case Enumerations.FilterType.Greater:
                    return Compare(value, filter.FilterValue1, filter.SystemType) > 0;
                case Enumerations.FilterType.GreaterOrEqual:
                    return Compare(value, filter.FilterValue1, filter.SystemType) >= 0;
                case Enumerations.FilterType.Less:
                    return Compare(value, filter.FilterValue1, filter.SystemType) < 0;
                case Enumerations.FilterType.LessOrEqual:
                    return Compare(value, filter.FilterValue1, filter.SystemType) <= 0;
                case Enumerations.FilterType.Between:
                    // Inclusive at both ends. For an int field holding 5 with values "1" and "5",
                    // 5 >= 1 and 5 <= 5 both hold, so the row matches.
                    return (Compare(value, filter.FilterValue1, filter.SystemType) >= 0 && Compare(value, filter.FilterValue2, filter.SystemType) <= 0);
                case Enumerations.FilterType.IsEmpty:
                    // Convert.ToString turns a null field into an empty string, so a null value
                    // counts as empty.
                    return string.IsNullOrEmpty(Convert.ToString(value));
                case Enumerations.FilterType.IsNotEmpty:
                    return !string.IsNullOrEmpty(Convert.ToString(value, CultureInfo.InvariantCulture));
                case Enumerations.FilterType.BeginsWith:
                    // Both sides are upper-cased with invariant rules, so the test ignores case:
                    // "Alpha" begins with "al" because "ALPHA" starts with "AL".
                    return Convert.ToString(value, CultureInfo.InvariantCulture).ToUpperInvariant().StartsWith(filter.FilterValue1.ToUpperInvariant());
                case Enumerations.FilterType.EndsWith:
                    return Convert.ToString(value, CultureInfo.InvariantCulture).ToUpperInvariant().EndsWith(filter.FilterValue1.ToUpperInvariant());
                case Enumerations.FilterType.Contains:
                    return Convert.ToString(value, CultureInfo.InvariantCulture).ToUpperInvariant().Contains(filter.FilterValue1.ToUpperInvariant());
                case Enumerations.FilterType.ContainsNot:
                    return !(Convert.ToString(value, CultureInfo.InvariantCulture).ToUpperInvariant().Contains(filter.FilterValue1.ToUpperInvariant()));
                case Enumerations.FilterType.Multiselect:
                    // FilterValue1 holds the selected values separated by semicolons, and empty
                    // entries are dropped: "a;;B" becomes "a" and "B".
                    var filterValues = filter.FilterValue1.Split(new[] {';'}, StringSplitOptions.RemoveEmptyEntries);

                    // The row matches when its value's text equals any entry regardless of case,
                    // so "b" matches the list "a;;B".
                    return filterValues.Contains(Convert.ToString(value), StringComparer.InvariantCultureIgnoreCase);
                default:
                    // Any filter type not handled above is a metadata error, not a silent match.
                    throw new InvalidMetadataException(String.Format("Data row filter - FilterType '{0}' is not supported.", filter.FilterType));
            }
        }

        /// <summary>
        /// Picks the comparison from the filter's system type, converts the row value and the
        /// filter text to that type and returns a negative, zero or positive result. Types other
        /// than the five handled here throw.
        /// </summary>
        private static int Compare(object value1, string value2, Type type)
        {
            if (type == typeof (string) || type == typeof (object))
            {
                // String and object fields compare as text, ignoring case, so "10" sorts before
                // "9" here.
                return String.Compare(Convert.ToString(value1, CultureInfo.InvariantCulture), value2, StringComparison.InvariantCultureIgnoreCase);
            }
            if (type == typeof (decimal))
            {
                // Both sides are parsed with invariant culture: a value of 10.5 against the filter
                // text "9.75" gives a positive result, so Greater matches.
                return Decimal.Compare(Convert.ToDecimal(value1, CultureInfo.InvariantCulture), Convert.ToDecimal(value2, CultureInfo.InvariantCulture));
            }
            if (type == typeof (DateTime))
            {
                return DateTime.Compare(Convert.ToDateTime(value1, CultureInfo.InvariantCulture), Convert.ToDateTime(value2, CultureInfo.InvariantCulture));
            }
            if (type == typeof (int))
            {
                // The row value goes through Convert, while the filter text goes through the
                // Conversion helper.
                return Convert.ToInt32(value1, CultureInfo.InvariantCulture).CompareTo(Conversion.ToInt32(value2));
            }
            if (type == typeof (bool))
            {
                return Convert.ToBoolean(value1).CompareTo(Conversion.ToBoolean(value2));
            }

            throw new InvalidMetadataException(String.Format("Type '{0}' is not supported.", type));
        }

        /// <summary>
        /// Optional callback which converts the container's content into a string.
        /// </summary>
        public Func<Row, string> ToStringCallback { get; set; }

        /// <summary>
        /// Converts the container's content into a string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // A caller-supplied callback replaces the default text entirely, and through ToString
            // it also changes GetRowStringHash.
            if (ToStringCallback != null)
                return ToStringCallback(this);

            var writer = new StringBuilder();

            // Writes one "name = value" line per field, with a null value written as an empty
            // string.
            foreach(var pair in FieldEntries)
            {
                writer.Append(pair.Key);
                writer.Append(" = ");
                writer.AppendLine(pair.Value != null ? pair.Value.ToString() : string.Empty);
            }

            var json = writer.ToString();

            // A row with no fields produces blank text, so KeyValue is returned instead, or an
            // empty string when KeyValue is null.
            return String.IsNullOrWhiteSpace(json) ? KeyValue ?? string.Empty : json;
        }

        /// <summary>
        /// Gets a string representing the current Row instance.
        /// </summary>
        /// <returns></returns>
        public string GetRowStringHash()
        {
            // Returns exactly what ToString returns, so two rows with the same fields and values
            // give the same string.
            return ToString();
        }
    }

    /// <summary>
    /// Represents a set of data rows of backend contents.
    /// </summary>
    [Serializable]
    public partial class RowSet : DataContainerSet<Row>
    {
        /// <summary>
        /// Column info for the whole set, created lazily by Columns in the same way as Row's.
        /// </summary>
        private ColumnInfoCollection _columns;

        public RowSet()
        {
        }

        public RowSet(IDataContainerElement element)
            : base(element)
        {
        }

        public RowSet(IEnumerable<Row> rows)
        {
            // Adds the given rows in their enumeration order.
            AddRange(rows);
        }

        public ColumnInfoCollection Columns
        {
            get { return _columns ?? (_columns = new ColumnInfoCollection()); }
            set { _columns = value; }
        }

        public override string ToString()
        {
            return String.Format("RowSet: Count={0}", Count);
        }
    }
}

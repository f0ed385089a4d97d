/*
 * Turns the raw objects that a derived class returns from GetValue and GetValues into typed
 * values. Each typed getter has an ordinal variant and a name variant. Most plain getters delegate
 * to a nullable getter and replace null with the type's default. All conversions go through
 * Convert with the invariant culture, and null and DBNull.Value are both treated as NULL.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using System.Globalization;

    /// <summary>
    /// Base of the readers and the recordset: derived classes supply the raw values, this class
    /// converts them. A NULL value gives the type's default from the plain getters and null from
    /// the nullable getters.
    /// </summary>
    public abstract class GenericRecord : IGenericRecord
    {
        public abstract object GetValue(int i);
        public abstract object GetValue(string name);
        public abstract int GetValues(object[] values);

        public object this[int i] => GetValue(i);
        public object this[string name] => GetValue(name);

        /// <summary>
        /// True for both a null reference and DBNull.Value.
        /// </summary>
        public bool IsDBNull(int i) => IsNull(GetValue(i));
        public bool IsDBNull(string name) => IsNull(GetValue(name));

        /// <summary>
        /// NULL becomes ""; any other value goes through Convert.ToString with the invariant
        /// culture, so 12.5m gives "12.5" whatever the current culture is.
        /// </summary>
        public string GetString(int i) => GetNullableString(i) ?? string.Empty;
        public string GetString(string name) => GetNullableString(name) ?? string.Empty;
        public string GetNullableString(int i) => ToNullableString(GetValue(i));
        public string GetNullableString(string name) => ToNullableString(GetValue(name));

        /// <summary>
        /// GetBoolean and GetDBBoolean share ToBoolean, so a bool passes through and any non-zero
        /// number counts as true: 2 gives true, 0 gives false.
        /// </summary>
        public bool GetBoolean(int i) => ToBoolean(GetValue(i));
        public bool GetBoolean(string name) => ToBoolean(GetValue(name));

        /// <summary>
        /// Reads a flag stored as a number (-1 or 1 true, 0 false).
        /// </summary>
        public bool GetDBBoolean(int i) => ToBoolean(GetValue(i));
        public bool GetDBBoolean(string name) => ToBoolean(GetValue(name));

        /// <summary>
        /// GetValueOrDefault turns NULL into 0; the other plain numeric and DateTime getters follow
        /// the same pattern.
        /// </summary>
        public short GetInt16(int i) => GetNullableInt16(i).GetValueOrDefault();
        public short GetInt16(string name) => GetNullableInt16(name).GetValueOrDefault();
        public short? GetNullableInt16(int i) => ToNullableInt16(GetValue(i));
        public short? GetNullableInt16(string name) => ToNullableInt16(GetValue(name));

        public int GetInt32(int i) => GetNullableInt32(i).GetValueOrDefault();
        public int GetInt32(string name) => GetNullableInt32(name).GetValueOrDefault();
        public int? GetNullableInt32(int i) => ToNullableInt32(GetValue(i));
        public int? GetNullableInt32(string name) => ToNullableInt32(GetValue(name));

        public decimal GetDecimal(int i) => GetNullableDecimal(i).GetValueOrDefault();
        public decimal GetDecimal(string name) => GetNullableDecimal(name).GetValueOrDefault();
        public decimal? GetNullableDecimal(int i) => ToNullableDecimal(GetValue(i));
        public decimal? GetNullableDecimal(string name) => ToNullableDecimal(GetValue(name));

        /// <summary>
        /// Double and float have no nullable variant; NULL gives 0 directly.
        /// </summary>
        public double GetDouble(int i) => IsNull(GetValue(i)) ? 0d : Convert.ToDouble(GetValue(i), CultureInfo.InvariantCulture);
        public double GetDouble(string name) => IsNull(GetValue(name)) ? 0d : Convert.ToDouble(GetValue(name), CultureInfo.InvariantCulture);

        public float GetFloat(int i) => IsNull(GetValue(i)) ? 0f : Convert.ToSingle(GetValue(i), CultureInfo.InvariantCulture);
        public float GetFloat(string name) => IsNull(GetValue(name)) ? 0f : Convert.ToSingle(GetValue(name), CultureInfo.InvariantCulture);

        public DateTime GetDateTime(int i) => GetNullableDateTime(i).GetValueOrDefault();
        public DateTime GetDateTime(string name) => GetNullableDateTime(name).GetValueOrDefault();
        public DateTime? GetNullableDateTime(int i) => ToNullableDateTime(GetValue(i));
        public DateTime? GetNullableDateTime(string name) => ToNullableDateTime(GetValue(name));

        /// <summary>
        /// Any value that is not already a byte array, NULL included, yields a new empty array. No
        /// conversion is attempted, so a string value also gives an empty array.
        /// </summary>
        public virtual byte[] GetBytes(int i) => GetValue(i) as byte[] ?? new byte[0];
        public virtual byte[] GetBytes(string name) => GetValue(name) as byte[] ?? new byte[0];

        #region Conversions

        /// <summary>
        /// DBNull.Value is a singleton, so the reference comparison is enough.
        /// </summary>
        private static bool IsNull(object value) => value == null || value == DBNull.Value;

        private static string ToNullableString(object value) => IsNull(value) ? null : Convert.ToString(value, CultureInfo.InvariantCulture);

        private static bool ToBoolean(object value)
        {
            if (IsNull(value)) return false;
            if (value is bool) return (bool)value;
            // Non-bool values are compared as decimals: "1" converts to 1 and gives true, while a
            // non-numeric string such as "yes" makes Convert throw FormatException.
            return Convert.ToDecimal(value, CultureInfo.InvariantCulture) != 0m;
        }

        /// <summary>
        /// Convert rounds fractional input to the nearest value with ties to even (2.5 gives 2, 3.5
        /// gives 4) and throws OverflowException when out of range, e.g. 40000 for Int16.
        /// </summary>
        private static short? ToNullableInt16(object value) => IsNull(value) ? (short?)null : Convert.ToInt16(value, CultureInfo.InvariantCulture);

        private static int? ToNullableInt32(object value) => IsNull(value) ? (int?)null : Convert.ToInt32(value, CultureInfo.InvariantCulture);

        private static decimal? ToNullableDecimal(object value) => IsNull(value) ? (decimal?)null : Convert.ToDecimal(value, CultureInfo.InvariantCulture);

        /// <summary>
        /// String values are parsed by invariant-culture rules, not by the rules of the user's
        /// culture.
        /// </summary>
        private static DateTime? ToNullableDateTime(object value) => IsNull(value) ? (DateTime?)null : Convert.ToDateTime(value, CultureInfo.InvariantCulture);

        #endregion
    }
}

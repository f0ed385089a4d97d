/*
 * Represents an accounting period as one int encoded as year * 1000 + period, so 2020003 is period
 * 3 of 2020. Because of this encoding, plain int order is also chronological order. A value is
 * built from year and period, or taken as a raw int, which also enters through the implicit int
 * conversion. Jahr and PeriodeImJahr decode it by integer division and remainder. Equality,
 * hashing, comparison and all relational operators work on the raw int alone, and Empty (-1) marks
 * a missing period.
 */
using System;
using System.Globalization;

namespace Renlarex.OfficeLine.Shared
{
    [Serializable]
    public struct PeriodenWert : IComparable, IFormattable, IConvertible, IComparable<PeriodenWert>, IEquatable<PeriodenWert>
    {
        #region Member
        /// <summary>
        /// The raw encoded value and the only state, so default(PeriodenWert) holds 0, which
        /// differs from Empty.
        /// </summary>
        private readonly int _internalValue;

        /// <summary>
        /// Leerer Periodenwert.
        /// </summary>
        public static readonly PeriodenWert Empty = new PeriodenWert(-1);
        #endregion

        #region Konstruktoren

        /// <summary>
        /// Takes an already encoded value without checks, so 2020003 and a bare 2020 are both
        /// stored as they stand.
        /// </summary>
        public PeriodenWert(int value)
        {
            _internalValue = value;
        }

        /// <summary>
        /// The period is not range-checked: (2020, 3) gives 2020003, while (2020, 1000) gives
        /// 2021000, which decodes as year 2021, period 0.
        /// </summary>
        public PeriodenWert(int jahr, int periodeImJahr)
        {
            _internalValue = jahr * 1000 + periodeImJahr;
        }

        #endregion

        #region Public implementations

        /// <summary>
        /// Values above 9999 are read as encoded periods and reduced to their year (2020003 gives
        /// 2020); smaller values are returned unchanged as a year.
        /// </summary>
        public static int ToJahr(int jahrOderPeriode)
        {
            return jahrOderPeriode > 9999 ? ((PeriodenWert)jahrOderPeriode).Jahr : jahrOderPeriode;
        }

        /// <summary>
        /// Mirrors ToJahr: 2020003 is kept as a period, whereas 2020 becomes the first period of
        /// that year, 2020001.
        /// </summary>
        public static PeriodenWert ToPeriode(int jahrOderPeriode)
        {
            return jahrOderPeriode > 9999 ? (PeriodenWert)jahrOderPeriode : new PeriodenWert(jahrOderPeriode, 1);
        }

        #endregion

        #region Properties

        public int Value
        {
            get { return _internalValue; }
        }

        public int Jahr
        {
            // Integer division truncates toward zero, so Empty (-1) yields year 0.
            get { return _internalValue / 1000; }
        }

        public int PeriodeImJahr
        {
            // For Empty (-1) the remainder is -1.
            get { return _internalValue % 1000; }
        }

        /// <summary>
        /// Gibt die erste Periode für das Jahr im Periodenwert zurück. (z.B. 2020001)
        /// </summary>
        public PeriodenWert ErstePeriodeImJahr
        {
            get { return new PeriodenWert(Jahr, 1); }
        }

        /// <summary>
        /// Gibt die erste Periode im Folgejahr des Periodenwertes zurück. (z.B. 2020001)
        /// </summary>
        public PeriodenWert ErstePeriodeImFolgejahr
        {
            // Always period 1 of the next year, whatever period the value holds: 2020005 gives
            // 2021001.
            get { return new PeriodenWert(Jahr + 1, 1); }
        }

        /// <summary>
        /// Leerer Value?
        /// </summary>
        public bool IsEmpty
        {
            // Only -1 counts as empty; default(PeriodenWert), holding 0, is not empty.
            get { return this._internalValue == PeriodenWert.Empty._internalValue; }
        }

        #endregion

        #region Overrides

        /// <summary>
        /// Boxed values of other types are never equal, including a boxed int with the same number.
        /// </summary>
        public override bool Equals(object obj)
        {
            return (obj is PeriodenWert) && (this == (PeriodenWert)obj);
        }

        public override int GetHashCode()
        {
            // Hashes the raw int, so it agrees with Equals and ==.
            return _internalValue.GetHashCode();
        }

        public override string ToString()
        {
            // A null format and a null provider give the int's general format under the current
            // culture.
            return _internalValue.ToString(null, null);
        }

        #endregion

        #region IComparable

        public int CompareTo(object obj)
        {
            if (obj == null)
            {
                // Any instance sorts after null, as IComparable requires.
                return 1;
            }
            if (obj is PeriodenWert)
            {
                return Compare(this, (PeriodenWert)obj);
            }
            // Other types, plain ints included, are rejected rather than converted.
            throw new ArgumentException(Properties.Resources.PeriodenWertArgumentExecptionMessage);
        }

        #endregion

        #region IComparable<PeriodenWert> Member

        public int CompareTo(PeriodenWert other)
        {
            return Compare(this, other);
        }

        public static int Compare(PeriodenWert p1, PeriodenWert p2)
        {
            // Compares raw ints, so Empty (-1) sorts before every encoded period, and periods
            // within one year sort by number.
            return p1._internalValue.CompareTo(p2._internalValue);
        }

        #endregion

        #region IFormattable

        public string ToString(string format, IFormatProvider formatProvider)
        {
            return _internalValue.ToString(format, formatProvider);
        }
        #endregion

        #region IConvertible

        TypeCode IConvertible.GetTypeCode()
        {
            // Reports Int32, matching the forwarding conversions below.
            return _internalValue.GetTypeCode();
        }

        #region To<Type>()
        bool IConvertible.ToBoolean(IFormatProvider provider)
        {
            // Any nonzero value converts to true, Empty included.
            return Convert.ToBoolean(_internalValue);
        }
        byte IConvertible.ToByte(IFormatProvider provider)
        {
            // The narrowing conversions throw OverflowException when the raw value does not fit,
            // which is the case for an encoded period such as 2020003 as byte, char, short or
            // sbyte.
            return Convert.ToByte(_internalValue);
        }
        char IConvertible.ToChar(IFormatProvider provider)
        {
            return Convert.ToChar(_internalValue);
        }
        DateTime IConvertible.ToDateTime(IFormatProvider provider)
        {
            // A period has no date meaning here, so this conversion always throws.
            throw new InvalidCastException();
        }
        decimal IConvertible.ToDecimal(IFormatProvider provider)
        {
            return Convert.ToDecimal(_internalValue);
        }
        double IConvertible.ToDouble(IFormatProvider provider)
        {
            return Convert.ToDouble(_internalValue);
        }
        short IConvertible.ToInt16(IFormatProvider provider)
        {
            return Convert.ToInt16(_internalValue);
        }
        int IConvertible.ToInt32(IFormatProvider provider)
        {
            return _internalValue;
        }
        long IConvertible.ToInt64(IFormatProvider provider)
        {
            return Convert.ToInt64(_internalValue);
        }
        sbyte IConvertible.ToSByte(IFormatProvider provider)
        {
            return Convert.ToSByte(_internalValue);
        }
        float IConvertible.ToSingle(IFormatProvider provider)
        {
            return Convert.ToSingle(_internalValue);
        }

        public string ToString(IFormatProvider provider)
        {
            return _internalValue.ToString(provider);
        }
        object IConvertible.ToType(Type conversionType, IFormatProvider provider)
        {
            // Delegates to the int's own IConvertible, so the target types follow its rules.
            return ((IConvertible)_internalValue).ToType(conversionType, provider);
        }
        ushort IConvertible.ToUInt16(IFormatProvider provider)
        {
            return Convert.ToUInt16(_internalValue);
        }
        uint IConvertible.ToUInt32(IFormatProvider provider)
        {
            // Negative values, Empty among them, throw OverflowException here and in the other
            // unsigned conversions.
            return Convert.ToUInt32(_internalValue);
        }
        ulong IConvertible.ToUInt64(IFormatProvider provider)
        {
            return Convert.ToUInt64(_internalValue);
        }
        #endregion
        #endregion

        #region IEquatable<PeriodenWert> Members

        public bool Equals(PeriodenWert other)
        {
            return _internalValue == other._internalValue;
        }

        #endregion

        #region Operatoren

        public static implicit operator PeriodenWert(int value)
        {
            // Any int becomes a period without validation, so a bare year 2020 stays raw 2020, not
            // 2020001; ToPeriode handles that case.
            return new PeriodenWert(value);
        }

        public static explicit operator int(PeriodenWert value)
        {
            return value._internalValue;
        }

        public static explicit operator PeriodenWert(byte value)
        {
            return new PeriodenWert(Convert.ToInt32(value));
        }

        public static explicit operator PeriodenWert(short value)
        {
            return new PeriodenWert(Convert.ToInt32(value));
        }

        public static explicit operator PeriodenWert(long value)
        {
            // Convert.ToInt32 throws OverflowException for values outside the int range.
            return new PeriodenWert(Convert.ToInt32(value));
        }

        public static explicit operator PeriodenWert(float value)
        {
            return new PeriodenWert(Convert.ToInt32(value));
        }

        public static explicit operator PeriodenWert(double value)
        {
            // Convert.ToInt32 rounds to the nearest even integer, so 2.5 gives 2 and 3.5 gives 4,
            // and it throws outside the int range.
            return new PeriodenWert(Convert.ToInt32(value));
        }

        public static explicit operator PeriodenWert(string value)
        {
            // Parsed with invariant culture; a null string yields 0, and text that is not an
            // integer throws FormatException.
            return new PeriodenWert(Convert.ToInt32(value, CultureInfo.InvariantCulture));
        }

        public static bool operator >(PeriodenWert periode1, PeriodenWert periode2)
        {
            return periode1.Value>periode2.Value;
        }

        public static bool operator >=(PeriodenWert periode1, PeriodenWert periode2)
        {
            return periode1.Value >= periode2.Value;
        }

        public static bool operator <(PeriodenWert periode1, PeriodenWert periode2)
        {
            return periode1.Value < periode2.Value;
        }

        public static bool operator <=(PeriodenWert periode1, PeriodenWert periode2)
        {
            return periode1.Value <= periode2.Value;
        }

        public static bool operator ==(PeriodenWert periode1, PeriodenWert periode2)
        {
            // Compares raw values, consistent with Equals(PeriodenWert) and CompareTo.
            return periode1.Value == periode2.Value;
        }

        public static bool operator !=(PeriodenWert periode1, PeriodenWert periode2)
        {
            return periode1.Value != periode2.Value;
        }
        #endregion
    }

}

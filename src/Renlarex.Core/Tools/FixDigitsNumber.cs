/*
 * Wraps a decimal that is rounded to four places on construction, the implicit conversion
 * included. Equality, hashing, ordering and formatting all work directly on that rounded decimal,
 * so two inputs that round alike are equal.
 */
using System;
using System.Globalization;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// A fixed point number with four decimal places (the database's currency type). Values are
    /// rounded half away from zero to four places; it converts implicitly from and to decimal.
    /// </summary>
    [Serializable]
    public struct FixDigitsNumber : IFormattable, IComparable, IComparable<FixDigitsNumber>, IEquatable<FixDigitsNumber>
    {
        public const int Digits = 4;

        private readonly decimal _value;

        public FixDigitsNumber(decimal value)
        {
            // AwayFromZero differs from Math.Round's default to-even mode: 1.23445m gives 1.2345
            // here, not 1.2344, and -1.23445m gives -1.2345.
            _value = Math.Round(value, Digits, MidpointRounding.AwayFromZero);
        }

        public decimal Value
        {
            get { return _value; }
        }

        public static implicit operator FixDigitsNumber(decimal value)
        {
            return new FixDigitsNumber(value);
        }

        public static implicit operator decimal(FixDigitsNumber value)
        {
            return value._value;
        }

        public static bool operator ==(FixDigitsNumber left, FixDigitsNumber right)
        {
            return left._value == right._value;
        }

        public static bool operator !=(FixDigitsNumber left, FixDigitsNumber right)
        {
            return left._value != right._value;
        }

        public bool Equals(FixDigitsNumber other)
        {
            return _value == other._value;
        }

        public override bool Equals(object obj)
        {
            return obj is FixDigitsNumber && Equals((FixDigitsNumber)obj);
        }

        public override int GetHashCode()
        {
            // Equal decimals with different scales, such as 1.5 and 1.50, compare equal and get
            // the same hash.
            return _value.GetHashCode();
        }

        public int CompareTo(FixDigitsNumber other)
        {
            return _value.CompareTo(other._value);
        }

        public int CompareTo(object obj)
        {
            // Null sorts before every value.
            if (obj == null)
                return 1;
            if (!(obj is FixDigitsNumber))
                throw new ArgumentException("Object must be of type FixDigitsNumber.", nameof(obj));
            return CompareTo((FixDigitsNumber)obj);
        }

        public override string ToString()
        {
            // Output follows the thread's current culture; the scale is kept, so 1.50m prints with
            // both digits.
            return _value.ToString(CultureInfo.CurrentCulture);
        }

        public string ToString(string format, IFormatProvider formatProvider)
        {
            // The format and provider go straight to decimal.
            return _value.ToString(format, formatProvider);
        }
    }
}

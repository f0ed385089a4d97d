using System;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Non-generic base so that code can hold or test for any ComparableEnum without naming the
	/// enum type.
	/// </summary>
	public abstract class ComparableEnum
	{
		protected ComparableEnum()
		{
		}
	}

	/// <summary>
	/// Class to use Enums comparable with each other, via value/name or int and the string representation the restart is a full implementation
	/// for better usability, if you want to have Enum-values in your database so its better to store
	/// an explicit name than in integer. So, it is possible to compare
	/// ex. Enum([value]) == Enum([name]) == Enum([integer]) == "Name"
	/// It supports [==, !=, =] operators false and true are only 1, if one of two parts of test equal and means also datatype of compare,
	/// so you cant check enums, if one part is a name like "Title" and other "1". Otherwise you can compare an ComparableEnum instance with a object
	/// which is type of [Enum, int or a name]
	/// </summary>
	/// <typeparam name="T">Must be an Enum (Check in Ctor and a Exception is thrown)</typeparam>
	public sealed class ComparableEnum<T> : ComparableEnum
		where T : struct, IComparable, IFormattable, IConvertible
	{
		/// <summary>
		/// The generic constraint cannot require an enum, so the check happens here at run time;
		/// every other constructor chains to this one and fails the same way for a non-enum T.
		/// </summary>
		public ComparableEnum()
		{
			if (!typeof(T).IsEnum)
			{
				throw new ArgumentOutOfRangeException("Klasse ComparableEnum<T> darf nur mit Enum-Types benutzt werden.");
			}
		}

		public ComparableEnum(T value)
			: this()
		{
			Value = value;
		}

		/// <summary>
		/// The integer must be a defined member of T, otherwise the IntegerValue setter throws
		/// ArgumentOutOfRangeException.
		/// </summary>
		public ComparableEnum(int value)
			: this()
		{
			IntegerValue = value;
		}

		/// <summary>
		/// The name must be a defined member of T; Enum.IsDefined with a string is case-sensitive,
		/// so "left" fails where "Left" passes.
		/// </summary>
		public ComparableEnum(string value)
			: this()
		{
			StringValue = value;
		}

		/// <summary>
		/// Gets/Sets Enum-Member
		/// </summary>
		public T Value { get; set; }

		/// <summary>
		/// Gets/Sets value of the member of type Enum< T> like a parse from the [Enum-Member-name]
		/// </summary>
		public string StringValue
		{
			get { return Value.ToString(); }
			// Throws for an undefined name before Enum.Parse is reached.
			set { Value = GetEnumByMemberName(value); }
		}

		/// <summary>
		/// Gets/Sets value of the value+member of type Enum member by the [Enum-Integer-value]
		/// </summary>
		public int IntegerValue
		{
			// Convert.ToInt32 throws OverflowException for a long or unsigned enum whose value
			// lies outside the int range.
			get { return Convert.ToInt32(Value); }
			// Goes through the member name, so only values with a defined name are accepted; a
			// combination of flags such as 3 is rejected even when 1 and 2 exist.
			set { Value = GetEnumMemberByValue(value); }
		}

		/// <summary>
		/// Compare a parameter of type ComparableEnum<T>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator ==(ComparableEnum<T> left, ComparableEnum<T> right)
		{
			// A null side is equal only to another null side.
			if (ReferenceEquals(left, null) || ReferenceEquals(right, null))
			{
				return ReferenceEquals(left, right);
			}
			return left.IntegerValue == right.IntegerValue;
		}

		/// <summary>
		/// Compare a parameter of type ComparableEnum<T>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator !=(ComparableEnum<T> left, ComparableEnum<T> right)
		{
			return !(left == right);
		}

		/// <summary>
		/// Compare a parameter of type T<Enum>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator ==(ComparableEnum<T> left, T right)
		{
			// Wraps the enum value in a new instance inside Equals and compares the integer
			// values.
			return left.Equals(right);
		}

		/// <summary>
		/// Compare a parameter of type T<Enum>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator !=(ComparableEnum<T> left, T right)
		{
			return !left.Equals(right);
		}

		/// <summary>
		/// Compare a parameter of type int<Integer>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator ==(ComparableEnum<T> left, int right)
		{
			return left.Equals(right);
		}

		/// <summary>
		/// Compare a parameter of type int<Integer>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator !=(ComparableEnum<T> left, int right)
		{
			return !left.Equals(right);
		}

		/// <summary>
		/// Compare a parameter of type string<Enum-Member-Name or only in T::Value.ToString()>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator ==(ComparableEnum<T> left, string right)
		{
			// A string that is not a member name compares as unequal.
			return right != null && Enum.IsDefined(typeof(T), right) && left.Equals(right);
		}

		/// <summary>
		/// Compare a parameter of type string<Enum-Member-Name or only in T::Value.ToString()>
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator !=(ComparableEnum<T> left, string right)
		{
			return !(left == right);
		}

		/// <summary>
		/// Compare a parameter of type double
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator ==(ComparableEnum<T> left, double right)
		{
			// Compares exactly, so 2.0 equals member 2 while 2.5 never matches.
			return Convert.ToDouble(left.IntegerValue) == right;
		}

		/// <summary>
		/// Compare a parameter of type double
		/// </summary>
		/// <param name="left"></param>
		/// <param name="right"></param>
		/// <returns></returns>
		public static bool operator !=(ComparableEnum<T> left, double right)
		{
			return !(Convert.ToDouble(left.IntegerValue) == right);
		}
		/// <summary>
		/// Cast, so you have no error with type safety
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public static implicit operator T(ComparableEnum<T> other)
		{
			return other.Value;
		}

		/// <summary>
		/// Cast, so you can work only with int vars
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public static implicit operator int(ComparableEnum<T> other)
		{
			return other.IntegerValue;
		}

		/// <summary>
		/// Cast, in other than ToString() - function
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public static implicit operator string(ComparableEnum<T> other)
		{
			return other.StringValue;
		}

		/// <summary>
		/// Cast, so you can work only with ComparableEnum into var declarations
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public static implicit operator ComparableEnum<T>(T other)
		{
			return new ComparableEnum<T>(other);
		}

		/// <summary>
		/// Cast, so you can work only with ComparableEnum into var declarations
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public static implicit operator ComparableEnum<T>(int other)
		{
			return new ComparableEnum<T>(other);
		}

		/// <summary>
		/// Cast, so you can work only with ComparableEnum into var declarations
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public static implicit operator ComparableEnum<T>(string other)
		{
			return new ComparableEnum<T>(other);
		}

		/// <summary>
		/// Converts a Member-Name into a Value, also known as a property-value
		/// </summary>
		/// <param name="name"></param>
		/// <returns>Always return integer-value</returns>
		/// <example></example>
		private static int GetValueByMemberName(string name)
		{
			ValidateValue(name);
			return (int)Enum.Parse(typeof(T), name);
		}

		/// <summary>
		/// Converts a Member-Name into a enum-value
		/// </summary>
		/// <param name="name"></param>
		/// <returns>Always return typeof(T), which must be an enum</returns>
		/// <example></example>
		private static T GetEnumByMemberName(string name)
		{
			ValidateValue(name);
			return (T)Enum.Parse(typeof(T), name);
		}

		/// <summary>
		/// Converts a value into a enum-member
		/// </summary>
		/// <param name="value"></param>
		/// <returns>Always return typeof(T), which must be an enum</returns>
		/// <example></example>
		private static T GetEnumMemberByValue(int value)
		{
			// Enum.IsDefined needs the boxed value to have T's underlying type; with a non-int
			// underlying type it throws ArgumentException instead of reporting a missing member.
			ValidateValue(value);
			var name = Enum.GetName(typeof(T), value);
			return (T)Enum.Parse(typeof(T), name);
		}

		/// <summary>
		/// Check, if typeof(T) require the value, and throw
		/// expetion, if not, so only valid values to use
		/// </summary>
		/// <param name="value"></param>
		/// <exception cref="ArgumentOutOfRangeException">typeof(T) do not include the value</exception>
		private static void ValidateValue(object value)
		{
			if (!Enum.IsDefined(typeof(T), value))
			{
				throw new ArgumentOutOfRangeException(string.Format("{0} is not a member of Enum {1}", value, typeof(T).FullName));
			}
		}

		/// <summary>
		/// Equals, if other object is not null and other object has same values
		/// </summary>
		/// <param name="other"></param>
		/// <returns></returns>
		public override bool Equals(object other)
		{
			// Only a null argument short-circuits; any unsupported type, for example a long, falls
			// through to the cast below and throws InvalidCastException.
			if (other == null)
			{
				return false;
			}

			ComparableEnum<T> enumOther;
			if (other is T)
			{
				enumOther = new ComparableEnum<T>((T)other);
			}
			else if (other is int)
			{
				enumOther = new ComparableEnum<T>(Convert.ToInt32(other));
			}
			else if (other is string)
			{
				enumOther = new ComparableEnum<T>(Convert.ToString(other));
			}
			else
			{
				enumOther = (ComparableEnum<T>)other;
			}

			// Equality is decided by the integer value alone, so two members sharing one value are
			// equal.
			return IntegerValue == enumOther.IntegerValue;
		}

		/// <summary>
		/// Hashcode equals to integer-value
		/// </summary>
		/// <returns></returns>
		public override int GetHashCode()
		{
			// Uses the integer value, consistent with Equals, so equal instances hash alike.
			return IntegerValue.GetHashCode();
		}

		/// <summary>
		/// ToString equals to StringValue, returns string-value
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			return StringValue;
		}

	}

}

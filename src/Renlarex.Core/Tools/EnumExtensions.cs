/*
 * Extension helpers for boxed enums: casting an object to Enum, checking that a type is an enum,
 * and setting or clearing a flag bit. ApplyFlag does the arithmetic in a 64-bit type chosen by
 * whether the current value's underlying type is signed. The result is then converted back into
 * the target enum T.
 */
using JetBrains.Annotations;
using System;

namespace Renlarex.Core.Tools
{
	public static class EnumExtensions
	{
		[CanBeNull]
		public static Enum TryCastToEnum([CanBeNull] this object obj)
		{
			// Returns null for null and for any non-enum object.
			return obj as Enum;
		}

		[NotNull]
		public static Enum CastToEnum([NotNull] this object obj)
		{
			if (obj == null)
			{
				throw new ArgumentNullException(nameof(obj));
			}
			return (Enum)obj;
		}

		/// <summary>
		/// Any code not listed as unsigned counts as signed, including SByte, Int16, Int32 and
		/// Int64.
		/// </summary>
		private static bool IsSignedTypeCode(TypeCode code)
		{
			switch (code)
			{
				case TypeCode.Byte:
				case TypeCode.UInt16:
				case TypeCode.UInt32:
				case TypeCode.UInt64:
					return false;
				default:
					return true;
			}
		}

		/// <summary>
		/// checks also for signed types (arithmetic shift fix)
		/// </summary>
		public static T ApplyFlag<T>(this Enum curVal, T flag, bool value) where T : struct, IConvertible
		{
			ThrowIfNotEnumType(typeof(T));

			// Uses the type code of curVal, not T. Negative values go through long so
			// Convert.ToUInt64 is never given a negative number, and large unsigned values go
			// through ulong. Example: current 5 (binary 101), flag 4, value false: 5 & ~4 = 1.
			if (IsSignedTypeCode(curVal.GetTypeCode()))
			{
				long current = Convert.ToInt64(curVal);
				long intFlag = Convert.ToInt64(flag);
				return (T)Enum.ToObject(typeof(T), value ? current | intFlag : current & ~intFlag);
			}

			ulong unsignedCurrent = Convert.ToUInt64(curVal);
			ulong unsignedFlag = Convert.ToUInt64(flag);
			return (T)Enum.ToObject(typeof(T), value ? unsignedCurrent | unsignedFlag : unsignedCurrent & ~unsignedFlag);
		}

		public static void ThrowIfNotEnumType([NotNull] this Type type)
		{
			if (type == null)
			{
				throw new ArgumentNullException(nameof(type));
			}
			if (type.IsEnum == false)
			{
				throw new ArgumentException(string.Format("T must be an enumerated type '{0}'.", type.Name));
			}
		}
	}
}

/*
 * Tests, sets, clears and toggles bit masks on plain ints, with enum extension wrappers that
 * convert to int through object and back. The enum forms need enums whose underlying type is int,
 * or the unboxing casts throw.
 */
using System;

namespace Renlarex.Core.Tools
{
	public static class BitOperations
	{
		public static bool IsTrue(int bitArray, int singleBit)
		{
			// True only when every bit of singleBit is set: 0b0110 with 0b0010 is true, but with
			// 0b1010 is false, and a zero mask is always true.
			return ((bitArray & singleBit) == singleBit);
		}

		public static bool Has<T>(this Enum flags, T testFlags) where T : struct
		{
			return IsTrue((int) (object) flags, (int) (object) testFlags);
		}

		public static int SetBit(int bitArray, int setValue, bool isTrue)
		{
			return isTrue ? bitArray | setValue : bitArray & ~setValue;
		}

		public static T Set<T>(this Enum bitArray, T setValue, bool isTrue) where T : struct
		{
			// The int result is unboxed back into T, which only succeeds when T is itself int or
			// an int-based enum.
			return (T) (object) SetBit((int) (object) bitArray, (int) (object) setValue, isTrue);
		}

		public static int ToggleBit(int bitArray, int setValue)
		{
			return bitArray ^ setValue;
		}

		public static T Toggle<T>(this Enum flags, T testFlags) where T : struct
		{
			return (T) (object) ToggleBit((int) (object) flags, (int) (object) testFlags);
		}
	}
}

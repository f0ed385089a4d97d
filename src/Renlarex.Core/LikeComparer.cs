using System;
using System.Collections;
///
/// LikeComparer, Class for comparing two object.
/// 
/// Enumeration with same values (given by name or value (number)) are equal
/// Empty strings are equal to null
/// 
///
using Renlarex.Core.Logging;
using Renlarex.Core.Tools;

namespace Renlarex.Core
{
    /// <summary>
    /// Equality comparer that treats null, NoValue.Value and the empty string as one value, and
    /// matches an enum with its name or number.
    /// </summary>
    public class LikeComparer : IEqualityComparer
    {
        public static LikeComparer Default { get; private set; }

        static LikeComparer()
        {
            // Warnings about failed enum comparisons are grouped per enum type, with threshold
            // values 50 and 100.
            EnumCompareThresholdLogWrapperFactory = TraceLog.Logger.CreateThresholdLogWrapperFactory().WithWarningThreshold(50, 100);
            Default = new LikeComparer();
        }

        public bool Equals(object x, object y)
        {
            // The extended rules run only when the default equality already fails.
            if (!object.Equals(x, y))
            {
                /// Check for null equality
                if (IsNullLikeValue(x) && IsNullLikeValue(y))
                {
                    /// null values are equal.
                    return true;
                }

                /// Object are not equal by default implmentation, check enum as special case
                if (!ExtendedEnumEquilityCheck(x, y))
                {
                    return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Checks if the object is null or contains some null like values
        /// </summary>
        /// <param name="obj">the object to check</param>
        /// <returns>True if object represents null</returns>
        private static bool IsNullLikeValue(object obj)
        {
            if ((obj == null) || object.ReferenceEquals(NoValue.Value, obj))
            {
                return true;
            }
            /// Empty string are the same as null for comperation
            /// 
            if ((obj is string) && (((string)obj).Length == 0))
            {
                return true;
            }

            return false;
        }

        private static readonly ThresholdLogWrapperFactory EnumCompareThresholdLogWrapperFactory;
        /// <summary>
        /// Checks if the passed objects are enums of the same type and checks if they are same
        /// </summary>
        /// <param name="x">object x to check</param>
        /// <param name="y">object y to check</param>
        /// <returns>true if the passed objects represent the same value of one enum type, otherwise false</returns>
        private static bool ExtendedEnumEquilityCheck(object x, object y)
        {
            // Null against a non-null value never matches an enum; null-like pairs are handled
            // before this call.
            if ((x == null) || (y == null))
                return false;

            Type typeX = x.GetType();
            Type typeY = y.GetType();
            Type usedEnumsType = null;
            /// we received two differnt enum types, Maybe we receive an integer of a enum instead a enum itself?
            if (typeX.IsEnum)
            {
                // Two different enum types never match, even if their numbers are equal.
                if (typeY.IsEnum && (typeX != typeY))
                {
                    /// Those to has both a wrong enum
                    return false;
                }
                else
                {
                    usedEnumsType = typeX;
                }
            }
            else if (typeY.IsEnum)
            {
                usedEnumsType = typeY;
            }

            // Without at least one enum side, no extended match applies.
            if (usedEnumsType == null)
            {
                return false;
            }

            try
            {
                // A string side is parsed as an enum name or number; any other side is converted
                // from its number, e.g. 2 against the member with value 2.
                object oX = (x is string) ? Enum.Parse(usedEnumsType, x.ToString()) : Enum.ToObject(usedEnumsType, x);
                object oY = (y is string) ? Enum.Parse(usedEnumsType, y.ToString()) : Enum.ToObject(usedEnumsType, y);
                // use generic equility check!.
                if (!Object.Equals(oX, oY))
                {
                    return false;
                }
                return true;
            }
            catch (Exception ex)
            {
                // Parse or conversion failures are logged and count as unequal instead of
                // propagating.
                EnumCompareThresholdLogWrapperFactory.GetThresholdLogWrapper(usedEnumsType.FullName).LogWarning("Compare possible enum values produces a exception: obj1 '{0}' obj2 '{1}' EnumType: '{2}': {3}", x, y, usedEnumsType.Name, ex);
                return false;
            }
        }

        public int GetHashCode(Object obj)
        {
            // Every object has the same hash, because values that compare equal here, such as an
            // enum and its name, have different default hashes; hashed lookups with this comparer
            // therefore compare against every entry.
            return 0;
        }

    }
}

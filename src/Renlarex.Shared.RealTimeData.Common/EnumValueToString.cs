using System;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Helper class for retrieving display values for enum values</summary>
    public static class EnumValueToString
    {
        private const string _separator = "_";

        /// <summary>
        /// Gets the display value for the enum value</summary>
        /// <param name="enumValue">enumValue object with type of enum</param>
        /// <returns>string of enum value or if missing, default value for the enum</returns>
        public static string Convert(object enumValue)
        {
            if (enumValue == null)
            {
                throw new ArgumentNullException("enumValue");
            }

            // Uses the short type name without namespace, so two enums with the same name share
            // resource keys.
            return Convert(enumValue.GetType().Name, enumValue.ToString());    
        }

        /// <summary>
        /// Gets the display value for the enum value</summary>
        /// <returns>string of enum value or if missing, default value for the enum</returns>
        public static string Convert(string enumName, string enumValue)
        {
            // Key is enum type name and value joined by "_", e.g. Alignment and Left give
            // "Alignment_Left".
            var resourceKey = string.Join(_separator, new string[] {enumName, enumValue});
            // When no resource exists the raw value text is returned, so the result is never null
            // for a non-null value.
            return Convert(resourceKey) ?? enumValue;
        }

        private static string Convert(string resourceKey)
        {
           return Resources.ResourceManager.GetString(resourceKey);
        }
    }
}

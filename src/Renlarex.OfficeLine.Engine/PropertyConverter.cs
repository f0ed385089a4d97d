/*
 * Converts between the text stored in property rows and typed values. ToString formats a value for
 * storage, GetValue parses stored text by the row's MandantPropertyType, and the typed getters
 * parse text for a fixed target type; each returns the caller's default when the text is null or
 * empty. Dates use the German format on both the writing and the reading side.
 */
namespace Renlarex.OfficeLine.Engine
{
    using System;
    using Renlarex.Core.Tools;

    internal static class PropertyConverter
    {
        internal static string ToString(short propertyType, object value)
        {
            // Null stays null, so the row's Wert is saved as null rather than as text.
            if (value == null) 
                return null;

            switch (propertyType)
            {
                case (short)MandantPropertyType.DateTime:

                    // Dates go through DateTimeHelper.DateToGerman so that TryGermanToDate in the
                    // readers can parse them back.
                    return DateTimeHelper.DateToGerman(value);

                default:

                    // Every other type is formatted by ConversionHelper.ToString and then passed
                    // through EmptyStringToNull.
                    return ConversionHelper.EmptyStringToNull(ConversionHelper.ToString(value, true));
            }
        }

        internal static object GetValue(short propertyType, string value, object defaultValue)
        {
            if (value == null) 
                return defaultValue;

            switch (propertyType)
            {
                case (short)MandantPropertyType.DateTime: 
                    
                    DateTime dt;
                    // Text that TryGermanToDate rejects yields null here, not defaultValue, unlike
                    // GetDateTime below.
                    if (DateTimeHelper.TryGermanToDate(value, out dt)) 
                        return dt;
                    else
                        return null;

                case (short)MandantPropertyType.Short: 
                    
                    return ConversionHelper.ToInt16(value);

                case (short)MandantPropertyType.Int: 
                    
                    return ConversionHelper.ToInt32(value);

                case (short)MandantPropertyType.Single: 
                    
                    return ConversionHelper.ToSingle(value, true);

                case (short)MandantPropertyType.Double: 
                    
                    return ConversionHelper.ToDouble(value, true);

                case (short)MandantPropertyType.Decimal: 
                    
                    return ConversionHelper.ToDecimal(value, true);

                // String and any type without a case here return the stored text unchanged.
                default: 

                    return value;
            }
        }

        internal static string GetString(string value, string defaultValue)
        {
            // An empty stored string also returns defaultValue, so with a non-empty default the
            // property never reads back as empty.
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return value;
        }

        internal static int GetInt32(string value, int defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return ConversionHelper.ToInt32(value);
        }

        internal static short GetInt16(string value, short defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return ConversionHelper.ToInt16(value);
        }

        internal static float GetSingle(string value, float defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return ConversionHelper.ToSingle(value, true);
        }

        internal static double GetDouble(string value, double defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return ConversionHelper.ToDouble(value, true);
        }

        internal static decimal GetDecimal(string value, decimal defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return ConversionHelper.ToDecimal(value, true);
        }

        internal static DateTime GetDateTime(string value, DateTime defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            DateTime dt;
            if (DateTimeHelper.TryGermanToDate(value, out dt)) 
                return dt;

            // Text that is present but not a German date also falls back to the default.
            return defaultValue;
        }

        internal static bool GetBoolean(string value, bool defaultValue)
        {
            if (String.IsNullOrEmpty(value)) 
                return defaultValue;

            return ConversionHelper.ToBoolean(value);
        }
    }
}

/*
 * Checks whether a value can be read as a given data type. Each Validate overload maps one family
 * of data-type enums onto shared checks. These checks parse value.ToString() with TryParse and
 * discard the result, so they only answer yes or no. Types without a format, such as strings and
 * keys, pass unchecked, and an enum value that no switch handles is logged as a warning and still
 * passes. Decimal and date checks can use the current or the invariant culture, while integer
 * checks always use the invariant culture.
 */
using System;
using System.Globalization;

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    public static class ValidateDataType
    {
        /// <summary>
        /// With NumberStyles.None only plain digits parse: no sign, no whitespace and no
        /// separators.
        /// </summary>
        const NumberStyles _unsignedIntStyle = NumberStyles.None;

        /// <summary>
        /// Time values are checked as Int32, and Date and DateTime share the same DateTime check;
        /// Undefined and String accept anything, null included.
        /// </summary>
        public static Boolean Validate(Object value, Enumerations.DataTypeSimple dataType, Boolean useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.Undefined:
                    return true;
                case Enumerations.DataTypeSimple.Boolean:
                    return ValidateBoolean(value);
                case Enumerations.DataTypeSimple.Integer:
                    return ValidateInt32(value);
                case Enumerations.DataTypeSimple.Decimal:
                    return ValidateDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeSimple.Date:
                case Enumerations.DataTypeSimple.DateTime:
                    return ValidateDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeSimple.Time:
                    return ValidateInt32(value);
                case Enumerations.DataTypeSimple.String:
                    return true;
                // Falls through to the final return, so an unknown type is accepted after the
                // warning.
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    break;
            }
            return true;
        }

        /// <summary>
        /// Parses decimals and dates with the current culture.
        /// </summary>
        public static Boolean Validate(Object value, Enumerations.DataTypeBusinessProcessParameter dataType)
        {
            return Validate(value, dataType, true);
        }
        public static Boolean Validate(Object value, Enumerations.DataTypeBusinessProcessParameter dataType, Boolean useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeBusinessProcessParameter.Undefined:
                    return true;
                case Enumerations.DataTypeBusinessProcessParameter.Boolean:
                    return ValidateBoolean(value);
                case Enumerations.DataTypeBusinessProcessParameter.Integer:
                    return ValidateInt32(value);
                case Enumerations.DataTypeBusinessProcessParameter.Decimal:
                case Enumerations.DataTypeBusinessProcessParameter.Currency:
                    return ValidateDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeBusinessProcessParameter.Date:
                case Enumerations.DataTypeBusinessProcessParameter.DateTime:
                    return ValidateDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeBusinessProcessParameter.Time:
                    return ValidateInt32(value);
                case Enumerations.DataTypeBusinessProcessParameter.String:
                    return true;
                case Enumerations.DataTypeBusinessProcessParameter.DataSourceFieldName:
                    return true;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    break;
            }
            return true;
        }

        /// <summary>
        /// The indexed, list and key types accept any value, null included, as String does.
        /// </summary>
        public static Boolean Validate(Object value, Enumerations.DataTypeExtended dataType, Boolean useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeExtended.Undefined:
                    return true;
                case Enumerations.DataTypeExtended.Boolean:
                    return ValidateBoolean(value);
                case Enumerations.DataTypeExtended.Integer:
                    return ValidateInt32(value);
                case Enumerations.DataTypeExtended.Decimal:
                case Enumerations.DataTypeExtended.Currency:
                    return ValidateDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.Date:
                case Enumerations.DataTypeExtended.DateTime:
                    return ValidateDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.Time:
                    return ValidateInt32(value);
                case Enumerations.DataTypeExtended.String:
                case Enumerations.DataTypeExtended.IndexedString:
                case Enumerations.DataTypeExtended.IndexedImage:
                case Enumerations.DataTypeExtended.StringList:
                    return true;
                case Enumerations.DataTypeExtended.DataClassKey:
                    return true;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    break;
            }
            return true;
        }
        /// <summary>
        /// The key and postal code types are not format-checked here and accept any value, null
        /// included.
        /// </summary>
        public static Boolean Validate(Object value, Enumerations.DataTypeDataRecord dataType, Boolean useCurrentCulture)
        {
            switch(dataType)
            {
                case Enumerations.DataTypeDataRecord.Undefined:
                    return true;
                case Enumerations.DataTypeDataRecord.Boolean:
                    return ValidateBoolean(value);
                case Enumerations.DataTypeDataRecord.Integer:
                    return ValidateInt32(value);
                case Enumerations.DataTypeDataRecord.Decimal:
                case Enumerations.DataTypeDataRecord.Currency:
                    return ValidateDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeDataRecord.Date:
                case Enumerations.DataTypeDataRecord.DateTime:
                    return ValidateDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeDataRecord.Time:
                    return ValidateInt32(value);
                case Enumerations.DataTypeDataRecord.String:
                case Enumerations.DataTypeDataRecord.IndexedString:
                case Enumerations.DataTypeDataRecord.IndexedImage:
                case Enumerations.DataTypeDataRecord.StringList:
                    return true;
                case Enumerations.DataTypeDataRecord.DataClassKey:
                case Enumerations.DataTypeDataRecord.DataClassKeyAsPrimaryKey:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtension:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode:
                case Enumerations.DataTypeDataRecord.DataClassMatchCode:
                    return true;
                case Enumerations.DataTypeDataRecord.PostalCodeNumber:
                case Enumerations.DataTypeDataRecord.PostalCodeCity:
                case Enumerations.DataTypeDataRecord.PostalCodeCountry:
                    return true;

                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    break;
            }
            return true;
        }

        /// <summary>
        /// A boxed Boolean passes directly; anything else passes only if its text is -1, 1, 0, true
        /// or false, the last two in any letter case. For example, the Int32 1 and the text TRUE
        /// pass, while 2, yes and " 1" fail. Null fails.
        /// </summary>
        public static Boolean ValidateBoolean(Object value)
        {
            if (value == null)
                return false;

            if (value is Boolean)
                return true;
            String input = value.ToString();
            return (IsBooleanStringTrue(input) || IsBooleanStringFalse(input));

        }
        /// <summary>
        /// The digit forms are compared exactly, so surrounding whitespace makes them fail.
        /// </summary>
        internal static Boolean IsBooleanStringTrue(String value)
        {
            // die alte unzulässige SDK Implementierung
            if (value == "-1")
                return true;

            if (value == "1")
                return true;

            return String.Equals(value, "true", StringComparison.OrdinalIgnoreCase);
        }

        internal static Boolean IsBooleanStringFalse(String value)
        {
            if (value == "0")
                return true;

            return String.Equals(value, "false", StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>
        /// Parses the value's text with the chosen culture, so day-first text can pass under a
        /// culture that orders day before month and fail under the invariant culture.
        /// </summary>
        public static Boolean ValidateDateTime(Object value, Boolean useCurrentCulture)
        {
            if (value == null)
                return false;

            DateTime temp;
            return DateTime.TryParse(value.ToString(), useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture, DateTimeStyles.None, out temp);
        }

        /// <summary>
        /// NumberStyles.Number allows surrounding whitespace, a leading or trailing sign, a decimal
        /// point and group separators, but no currency symbol or exponent; this also holds for the
        /// Currency types. For example, 1,234.5 passes with the invariant culture, and 1.234,5
        /// passes only under a culture that uses a comma as decimal separator.
        /// </summary>
        public static Boolean ValidateDecimal(Object value, Boolean useCurrentCulture)
        {
            if (value == null)
                return false;

            Decimal temp;
            return Decimal.TryParse(value.ToString(), NumberStyles.Number, useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture, out temp);
        }

        /// <summary>
        /// NumberStyles.Integer allows surrounding whitespace and a leading sign, and out-of-range
        /// text fails, so 32767 passes and 32768 does not.
        /// </summary>
        public static Boolean ValidateInt16(Object value)
        {
            if (value == null)
                return false;

            Int16 temp;
            return Int16.TryParse(value.ToString(), NumberStyles.Integer, CultureInfo.InvariantCulture, out temp);
        }

        /// <summary>
        /// Same rules as ValidateInt16 but within the Int32 range; text with a decimal point, such
        /// as 1.0, fails.
        /// </summary>
        public static Boolean ValidateInt32(Object value)
        {
            if (value == null)
                return false;

            Int32 temp;
            return Int32.TryParse(value.ToString(), NumberStyles.Integer, CultureInfo.InvariantCulture, out temp);
        }

        /// <summary>
        /// True only for a String with at least one character. Whitespace counts, while null or a
        /// non-string object such as a boxed number fails.
        /// </summary>
        public static Boolean ValidateStringInitialized(Object value)
        {
            return !String.IsNullOrEmpty((value as String));
        }

        /// <summary>
        /// Only digits are accepted: +5, -0 and " 5" fail, and so do values above 65535.
        /// </summary>
        public static Boolean ValidateUInt16(Object value)
        {
            if (value == null)
                return false;

            UInt16 temp;
            return UInt16.TryParse(value.ToString(), _unsignedIntStyle, CultureInfo.InvariantCulture, out temp);
        }

        /// <summary>
        /// Only digits are accepted, as in ValidateUInt16, within the UInt32 range.
        /// </summary>
        public static Boolean ValidateUInt32(Object value)
        {
            if (value == null)
                return false;

            UInt32 temp;
            return UInt32.TryParse(value.ToString(), _unsignedIntStyle, CultureInfo.InvariantCulture, out temp);
        }

        public static Boolean ValidateUri(String value, Boolean useCurrentCulture)
        {
            if (value == null)
                return false;

            Uri result = null;
            // Accepts only an absolute URI, so a relative path such as docs/page fails. A URI that
            // parses is still rejected when its lowercased text ends with .exe, or contains .exe
            // followed by a quote or a space.
            if (Uri.TryCreate(value.ToString(useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture), UriKind.Absolute, out result))
            {
                // Ausführbare Dateien auf der Zielsystemen sollten in der realen Welt nicht im Client, DataClassProvider
                // oder im Serverprozess ausgeführt werden. Als Workaround lasse ich dies nicht zu.
                if (value.ToString().ToLower().Contains(".exe\"") || value.ToString().ToLower().Contains(".exe ") || value.ToString().ToLower().EndsWith(".exe"))
                    return false;

                return true;
            }

            return false;
        }
    }
}

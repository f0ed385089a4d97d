using System.Linq;
using Renlarex.Shared.ServiceModel.Http;
using System;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;
using Renlarex.Core.Expressions;
using Renlarex.Core.Tools;
using Renlarex.Shared.SData.Url;
using Renlarex.Shared.ServiceModel;

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    /// <summary>
    /// Konvertierung von Datentypen.
    /// </summary>
    public static class Conversion
    {
        #region --- Felder -------------------------------------------------------

        /// <summary>
        /// Mit dieser Zeichenfolge soll ein Backslash in einem FetchXML-Filter-Ausdruck maskiert werden.
        /// </summary>
        public const string MaskBackSlash = "$C5$";

        /// <summary>
        /// Die Konvertierung des Wertes '{0}' in den Datentypen '{1}' ist fehlgeschagen.
        /// </summary>
        private const string _conversionErrorFormat = "Die Konvertierung des Wertes '{0}' in den Datentypen '{1}' ist fehlgeschagen.";

        #endregion --- Felder ----------------------------------------------------

        #region --- Freigabe -----------------------------------------------------

        #region --- Convert ---

        /// <summary>
        /// Die Methode liefert einen Wert des angegebenen Datentyps.
        /// Bei unbekanntem Datentyp wird eine Warnung protokolliert und der Quellwert geliefert.
        /// </summary>
        /// <param name="value">Quellwert</param>
        /// <param name="dataType">Zieldatentyp</param>
        /// <param name="useCurrentCulture">Angabe, ob die aufrufende Culture verwendet werden soll.</param>
        /// <returns>Zielwert</returns>
        public static object Convert(object value, Enumerations.DataTypeSimple dataType, bool useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.Undefined:
                    return value;
                case Enumerations.DataTypeSimple.Boolean:
                    return ToBoolean(value);
                case Enumerations.DataTypeSimple.Integer:
                case Enumerations.DataTypeSimple.Duration:
                    return ToInt32(value);
                case Enumerations.DataTypeSimple.Decimal:
                    return ToDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeSimple.Date:
                case Enumerations.DataTypeSimple.DateTime:
                    return ToDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeSimple.Time:
                    return ToTime(value);
                case Enumerations.DataTypeSimple.String:
                    return ToString(value, useCurrentCulture);
                default:
                    // Unknown enum values are logged and the input comes back unchanged, so the
                    // result may be of any type.
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value;
            }
        }

        /// <summary>
        /// Die Methode liefert einen Wert des angegebenen Datentyps.
        /// Bei unbekanntem Datentyp wird eine Warnung protokolliert und der Quellwert geliefert.
        /// </summary>
        /// <param name="value">Quellwert</param>
        /// <param name="dataType">Zieldatentyp</param>
        /// <param name="useCurrentCulture">Angabe, ob die aufrufende Culture verwendet werden soll.</param>
        /// <returns>Zielwert</returns>
        public static object Convert(object value, Enumerations.DataTypeBusinessProcessParameter dataType, bool useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeBusinessProcessParameter.Undefined:
                    return value;
                case Enumerations.DataTypeBusinessProcessParameter.Boolean:
                    return ToBoolean(value);
                case Enumerations.DataTypeBusinessProcessParameter.Integer:
                case Enumerations.DataTypeBusinessProcessParameter.Duration:
                    return ToInt32(value);
                case Enumerations.DataTypeBusinessProcessParameter.Decimal:
                    return ToDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeBusinessProcessParameter.Date:
                case Enumerations.DataTypeBusinessProcessParameter.DateTime:
                    return ToDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeBusinessProcessParameter.Time:
                    return ToTime(value);
                case Enumerations.DataTypeBusinessProcessParameter.String:
                case Enumerations.DataTypeBusinessProcessParameter.DataSourceFieldName:
                    return ToString(value, useCurrentCulture);
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value;
            }
        }

        /// <summary>
        /// Die Methode liefert einen Wert des angegebenen Datentyps.
        /// Bei unbekanntem Datentyp wird eine Warnung protokolliert und der Quellwert geliefert.
        /// </summary>
        /// <param name="value">Quellwert</param>
        /// <param name="dataType">Zieldatentyp</param>
        /// <param name="useCurrentCulture">Angabe, ob die aufrufende Culture verwendet werden soll.</param>
        /// <returns>Zielwert</returns>
        public static object Convert(object value, Enumerations.DataTypeExtended dataType, bool useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeExtended.Undefined:
                    return value;
                case Enumerations.DataTypeExtended.Boolean:
                    return ToBoolean(value);
                case Enumerations.DataTypeExtended.Integer:
                case Enumerations.DataTypeExtended.Duration:
                // IndexedString and IndexedImage hold an int index, so they are converted the same
                // way as Integer.
                case Enumerations.DataTypeExtended.IndexedString:
                case Enumerations.DataTypeExtended.IndexedImage:
                    return ToInt32(value);
                case Enumerations.DataTypeExtended.Decimal:
                case Enumerations.DataTypeExtended.Currency:
                    return ToDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.Date:
                case Enumerations.DataTypeExtended.DateTime:
                    return ToDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.Time:
                    return ToTime(value);
                case Enumerations.DataTypeExtended.String:
                case Enumerations.DataTypeExtended.StringList:
                    return ToString(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.DataClassKey:
                    return ToString(value, useCurrentCulture);
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value;
            }
        }

        /// <summary>
        /// Die Methode liefert einen Wert des angegebenen Datentyps.
        /// Bei unbekanntem Datentyp wird eine Warnung protokolliert und der Quellwert geliefert.
        /// </summary>
        /// <param name="value">Quellwert</param>
        /// <param name="dataType">Zieldatentyp</param>
        /// <param name="useCurrentCulture">Angabe, ob die aufrufende Culture verwendet werden soll.</param>
        /// <returns>Zielwert</returns>
        public static object Convert(object value, Enumerations.DataTypeDataRecord dataType, bool useCurrentCulture)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeDataRecord.Undefined:
                    return value;
                case Enumerations.DataTypeDataRecord.Boolean:
                    return ToBoolean(value);
                case Enumerations.DataTypeDataRecord.Integer:
                case Enumerations.DataTypeDataRecord.Duration:
                case Enumerations.DataTypeDataRecord.IndexedString:
                case Enumerations.DataTypeDataRecord.IndexedImage:
                    return ToInt32(value);
                case Enumerations.DataTypeDataRecord.Decimal:
                case Enumerations.DataTypeDataRecord.Currency:
                    return ToDecimal(value, useCurrentCulture);
                case Enumerations.DataTypeDataRecord.Date:
                case Enumerations.DataTypeDataRecord.DateTime:
                    return ToDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeDataRecord.Time:
                    return ToTime(value);
                case Enumerations.DataTypeDataRecord.String:
                case Enumerations.DataTypeDataRecord.StringList:
                    return ToString(value, useCurrentCulture);
                case Enumerations.DataTypeDataRecord.DataClassKey:
                // All key, match-code and postal-code types are stored as text, so they convert
                // like String.
                case Enumerations.DataTypeDataRecord.DataClassMatchCode:
                case Enumerations.DataTypeDataRecord.DataClassKeyAsPrimaryKey:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtension:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode:
                    return ToString(value, useCurrentCulture);
                case Enumerations.DataTypeDataRecord.PostalCodeCountry:
                case Enumerations.DataTypeDataRecord.PostalCodeNumber:
                case Enumerations.DataTypeDataRecord.PostalCodeCity:
                    return ToString(value, useCurrentCulture);
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value;
            }
        }

        #endregion --- Convert ---

        #region --- ToBoolean ---

        #region --- bool ---

        /// <summary>
        /// Die Methode liefert einen von 'value' abgeleiteten bool-Wert.
        /// Falls die Konvertierung nicht moeglich ist, wird eine Warnung protokolliert und false geliefert.
        /// Folgende Eingabewerte werden zu false konvertiert: 0 oder false, (leer)
        /// Folgende Eingabewerte werden zu true konvertiert:  -1 oder true.
        /// IgnoreCase.
        /// </summary>
        /// <param name="value">Wert, der in einen bool-Wert konvertiert werden soll.</param>
        /// <returns>Wert 'value' als bool.</returns>
        public static bool ToBoolean(object value)
        {
            if (value == null)
            {
                return false;
            }

            if (value is bool)
            {
                return (bool)value;
            }

            // The text checks come before bool.TryParse so that "0" and "-1" work. The comparisons
            // ignore case, so "TRUE" gives true. Any other text, for example "1" or "yes", logs a
            // warning and gives false.
            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return false;
            }

            // Backward compatibility: In order to convert strings like "0" or "-1" directly (without parsing),
            // we have to handle them first
            // Begin backward compatibility **************************************************

            if (string.Equals(textValue, "true", StringComparison.CurrentCultureIgnoreCase))
            {
                return true;
            }

            if (string.Equals(textValue, "false", StringComparison.CurrentCultureIgnoreCase))
            {
                return false;
            }

            // "0" and "-1" are compared exactly; " 0" or "1" fall through to TryParse and fail.
            if ("0".Equals(textValue))
            {
                return false;
            }

            if ("-1".Equals(textValue))
            {
                return true;
            }
            // ENDE backward compatibility ***************************************************

            bool result;
            if (bool.TryParse(textValue, out result))
            {
                return result;
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(bool).Name));
            return false;
        }

        #endregion --- bool ---

        #endregion --- ToBoolean ---

        #region --- ToDateTime ---

        #region --- DateTime ---

        /// <summary>
        /// Die Methode ist die allgemeine DateTime-Konvertierung. Je nach Datentyp von 'value'
        /// wird zu dem Zieldatenntyp konvertiert.
        /// Falls die Konvertierung nicht moeglich ist, wird DateTime.MinValue geliefert.
        /// </summary>
        /// <param name="value">Eingabewert, welcher konvertiert werden soll.</param>
        /// <param name="useCurrentCulture">Angabe, ob die aktuelle Culture verwendet werden soll. Ansonsten wird die Invariant Culture verwendet (US Format).</param>
        /// <returns>Zielobjekt.</returns>
        /// <seealso cref="DateTime.Parse(String)"/>
        public static DateTime ToDateTime(object value, bool useCurrentCulture)
        {
            if (value == null)
            {
                return DateTime.MinValue;
            }

            if (value is DateTime)
            {
                return (DateTime)value;
            }

            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return DateTime.MinValue;
            }

            DateTime result;
            // The text is parsed again with value.ToString() rather than using textValue.
            // DateTimeStyles.None keeps the time zone handling of DateTime.TryParse's defaults.
            if (DateTime.TryParse(value.ToString(), useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture, DateTimeStyles.None, out result))
            {
                return result;
            }

            // Failed conversions give DateTime.MinValue, the same as for null and empty input, so
            // callers cannot tell these cases apart from the result.
            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(DateTime).Name));
            return DateTime.MinValue;
        }

        /// <summary>
        /// Die Methode ist die allgemeine DateTime-Konvertierung. Je nach Datentyp von 'value'
        /// wird zu dem Zieldatenntyp konvertiert.
        /// Falls die Konvertierung nicht moeglich oder das Datum ungueltig ist, wird null geliefert.
        /// </summary>
        /// <param name="value">Eingabewert, welcher konvertiert werden soll.</param>
        /// <param name="useCurrentCulture">Angabe, ob die aktuelle Culture verwendet werden soll. Ansonsten wird die Invariant Culture verwendet (US Format).</param>
        /// <returns>Zielobjekt.</returns>
        /// <seealso cref="DateTime.Parse(String)"/>
        public static DateTime? ToNullableDateTime(object value, bool useCurrentCulture)
        {
            if (value == null)
            {
                return null;
            }

            if (value is DateTime)
            {
                // DateTimeHelper.IsValidDate decides which DateTime values count as dates; those
                // that do not give null.
                return DateTimeHelper.IsValidDate(value) ? (DateTime)value : (DateTime?)null;
            }

            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return null;
            }

            DateTime result;
            if (DateTime.TryParse(value.ToString(), useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture, DateTimeStyles.None, out result))
            {
                return DateTimeHelper.IsValidDate(result) ? result : (DateTime?)null;
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(DateTime).Name));
            return null;
        }

        #endregion --- DateTime ---

        #region --- Time ---

        /// <summary>
        /// Falls der Eingabetext kein gueltiges Zeitfomat enthaelt, wird "00:00:00" geliefert.
        /// Es wird das Invariant Culture Format angenommen.
        /// </summary>
        /// <param name="value">Der zu konvertierende Eingabetext. Ggfs. eine Zeitangabe of im DateTime Format.</param>
        /// <returns>Eingabetext, der ausschliesslich die Zeit enthaelt, ansonsten "00:00:00", wenn keine gueltige Zeitangabe im Eingabetext vorhanden ist.</returns>
        public static string ToTime(object value)
        {
            // Null and invalid input give "00:00:00" and never null or an empty string.
            if (value == null)
            {
                // Hinweis: Wegen OberflaechenDataGrids
                return "00:00:00";
            }

            if (value is DateTime)
            {
                // Nur den Zeitteil werden.
                string[] dateTime = ((DateTime)value).ToString(CultureInfo.InvariantCulture).Split(' ');
                if (dateTime.Length > 1)
                {
                    return dateTime[1];
                }
            }
            else
            {
                // Pruefe anhand des Eingabetextes, ob das Format stimmt.
                string[] sekmin = value.ToString().Split(':');
                int value1, value2, value3;
                // Only text in the exact form hh:mm:ss with two digits in each part is passed
                // through; anything else becomes "00:00:00". The bounds allow values up to 24, 60
                // and 60, so for example "24:60:60" is returned unchanged.
                if (sekmin.Length == 3 && sekmin[0].Length == 2 && sekmin[1].Length == 2 && sekmin[2].Length == 2
                    && int.TryParse(sekmin[0], out value1)
                    && int.TryParse(sekmin[1], out value2)
                    && int.TryParse(sekmin[2], out value3)
                    && value1 <= 24 && value2 <= 60 && value3 <= 60
                    && value1 >= 0 && value2 >= 0 && value3 >= 0)
                {
                    // The text is returned as given, not normalised.
                    return value.ToString();
                }
            }

            // Hinweis: Wegen OberflaechenDataGrids
            return "00:00:00";
        }

        #endregion --- Time ---

        #endregion --- ToDateTime ---

        #region --- ToNumber ---

        #region --- Decimal ---

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte value in einen decimal.
        /// Beachten Sie, dass die angegebene Cultur eine wesentliche Auswirkung auf die
        /// Konvertierung hat (decimalpoint, grouping u.s.w.)
        /// Beachten Sie auch, dass eine Konvertierung der Zeichenfolge "" zu 0 fuehrt.
        /// </summary>
        /// <param name="value">Wert, der geprueft werden soll.</param>
        /// <param name="useCurrentCulture">Angabe, ob die aktuelle Kultur verwendet werden soll. Ansonsten wird die Invariant Kultur verwendet.</param>
        /// <returns>Errneuter Wert des Parameters value.</returns>
        /// <remarks>
        /// Fehler: Bei einem Konvertierungsfehler wird eine Warnung protokolliert und 0 geliefert.
        /// Im Falle des Wertes "" wird 0 erzeugt.
        /// </remarks>
        // ReSharper disable once InconsistentNaming
        public static decimal ToDecimal(object value, bool useCurrentCulture)
        {
            if (value == null)
            {
                return 0;
            }

            if (value is decimal)
            {
                return (decimal)value;
            }

            // A non-decimal value is first formatted and then parsed with the same culture, so the
            // decimal separator matches both times. For example, a double 1.5 becomes "1.5" with
            // the invariant culture, or "1,5" with a German current culture.
            string textValue = System.Convert.ToString(value, useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture);

            if (string.IsNullOrEmpty(textValue))
            {
                return 0;
            }

            decimal result;
            // NumberStyles.Any accepts group separators, a currency symbol, exponents and
            // parentheses, so for example "(1,000.50)" gives -1000.50 with the invariant culture.
            if (decimal.TryParse(textValue, NumberStyles.Any, useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture, out result))
            {
                return result;
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(decimal).Name));
            return 0;
        }

        #endregion --- Decimal ---

        #region --- Int16 ---

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte value in einen short.
        /// Bei einem Konvertierungsfehler wird eine Warnung protokolliert und 0 geliefert.
        /// </summary>
        /// <param name="value">Wert, der geprueft werden soll.</param>
        /// <returns>Erneuter Wert des Parameters value.</returns>
        public static short ToInt16(object value)
        {
            if (value == null)
            {
                return 0;
            }

            if (value is short)
            {
                return (short)value;
            }

            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return 0;
            }

            short result;
            // short.TryParse uses the current culture with its default number style; out-of-range
            // values such as "40000" fail and give 0 with a warning.
            if (short.TryParse(textValue, out result))
            {
                return result;
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(short).Name));
            return 0;
        }

        #endregion --- Int16 ---

        #region --- Int32 ---

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte value in einen int.
        /// Bei einem Konvertierungsfehler wird eine Warnung protokolliert und 0 geliefert.
        /// </summary>
        /// <param name="value">Wert der geprueft werden soll.</param>
        /// <returns>Erneuter Wert des Parameters value.</returns>
        public static int ToInt32(object value)
        {
            if (value == null)
            {
                return 0;
            }

            // Only a boxed int is returned directly. Other numeric types go through ToString, so a
            // boxed long 5 still converts, but a decimal 1.5 gives a warning and 0.
            if (value is int)
            {
                return (int)value;
            }

            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return 0;
            }

            int result;
            // The text is parsed with the current culture and integer style only, so "1.0" or
            // "1,000" fail and give 0.
            if (int.TryParse(textValue, out result))
            {
                return result;
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(int).Name));
            return 0;
        }

        #endregion --- Int32 ---

        #region --- Int64 ---

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte value in einen long.
        /// Bei einem Konvertierungsfehler wird eine Warnung protokolliert und 0 geliefert.
        /// </summary>
        /// <param name="value">Wert der geprueft werden soll.</param>
        /// <returns>Erneuter Wert des Parameters value.</returns>
        public static long ToInt64(object value)
        {
            if (value == null)
            {
                return 0;
            }

            // Only a boxed long passes through; a boxed int is converted through its text.
            if (value is long)
            {
                return (long)value;
            }

            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return 0;
            }

            long result;
            if (long.TryParse(textValue, out result))
            {
                return result;
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, typeof(long).Name));
            return 0;
        }

        #endregion --- Int64 ---

        #endregion --- ToNumber ---

        #region --- ToString ---

        #region --- string ---

        /// <summary>
        /// Die Methode gibt die Zeichenfolge fuer die verschiedenen System.XXX Objekte zurueck.
        /// </summary>
        /// <param name="value">Objekt das in die Zeichenfolge konvertiert werden soll.</param>
        /// <param name="culture">Culture, die fuer die Formatierung verwendet wird.</param>
        /// <returns>Zeichenfolgeobjekt.</returns>
        public static string ToString(object value, CultureInfo culture)
        {
            // Passes false, so the given culture is used for formatting, and unsupported types
            // throw.
            return ToStringInternal(value, false, culture);
        }

        /// <summary>
        /// Die Methode gibt die Zeichenfolge fuer die verschiedenen System.XXX Objekte zurueck.
        /// Es wird die Cultur.InvariantCulture verwendet.
        /// </summary>
        /// <param name="value">Objekt das in die Zeichenfolge konvertiert werden soll.</param>
        /// <param name="useCurrentCulture">
        /// Angabe, ob die aktuelle Culture verwendet werden soll. Ansonsten wird die Zeichenfolge
        /// im vom FetchXML erwarteten Format (Invariant Culture) formatiert.
        /// </param>
        /// <returns>Zeichenfolgeobjekt.</returns>
        public static string ToString(object value, bool useCurrentCulture)
        {
            // The culture passed here is always the invariant culture; useCurrentCulture decides
            // only whether ToStringInternal takes its current-culture branch.
            return ToStringInternal(value, useCurrentCulture, CultureInfo.InvariantCulture);
        }
        private static string ToStringInternal(object value, bool useCurrentCulture, CultureInfo culture)
        {
            if (useCurrentCulture)
            {
                // With the current culture, only decimal gets special treatment: the pattern of 28
                // optional digits drops trailing zeros, for example 1.50m becomes "1.5". Every
                // other type uses its own ToString, DBNull included, and no type exception is
                // thrown on this path.
                return value == null
                    ? string.Empty
                    : value is decimal ? ((decimal)value).ToString("0.############################") : value.ToString();
            }

            if (value == null || value is DBNull)
            {
                return string.Empty;
            }

            if (value is bool)
            {
                return ((bool)value).ToString(culture);
            }

            if (value is short)
            {
                return ((short)value).ToString(culture);
            }

            if (value is int)
            {
                return ((int)value).ToString(culture);
            }

            if (value is decimal)
            {
                return ((decimal)value).ToString("0.############################", culture);
            }

            if (value is DateTime)
            {
                // DateTime values are written in the sortable ISO format, for example
                // "2020-03-05T14:30:00", without time zone or fractional seconds.
                return DateTimeToISOString((DateTime)value);
            }

            if (value is string)
            {
                return (string)value;
            }

            // Types not listed (long, double, Guid and so on) throw on the culture path instead of
            // logging a warning as the other converters do.
            throw new ArgumentOutOfRangeException("Ungültiger Datentyp: " + value.GetType().FullName);
        }

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte 'value' in einen System.string.
        /// Der Parameter 'dataType' gibt das erwartete FetchXML Datentyp an.
        /// Bei Datumswerten wird nur der Datumsteil geliefert.
        /// </summary>
        /// <param name="value">Wert, der geprueft werden soll.</param>
        /// <param name="useCurrentCulture">
        /// Angabe, ob die aktuelle Culture verwendet werden soll. Ansonsten wird die Zeichenfolge
        /// im vom FetchXML erwarteten Format (Invariant Culture) formatiert.
        /// </param>
        /// <param name="dataType">Datentyp des Wertes 'value'.</param>
        /// <returns>Zeichenfolgeobjekt ausgerichtet an den Quelldatentyp.</returns>
        /// <seealso cref="Enumerations.DataTypeDataRecord"/>
        /// <seealso cref="Enumerations.DataTypeSimple"/>
        /// <seealso cref="Enumerations.DataTypeExtended"/>
        public static string ToString(object value, bool useCurrentCulture, Enumerations.DataTypeSimple dataType)
        {
            string textValue = ToString(value, useCurrentCulture);

            // For Date, the result is cut at the first blank, or failing that at the first 'T', so
            // "2020-03-05T14:30:00" becomes "2020-03-05". Strings with neither character are
            // returned whole.
            if (dataType == Enumerations.DataTypeSimple.Date)
            {
                var pos = textValue.IndexOf(" ", StringComparison.Ordinal);
                if (pos == -1)
                {
                    // A string value is passed through unchanged, so a text containing a blank or
                    // a T is also cut here, even if it is not a date.
                    pos = textValue.IndexOf("T", StringComparison.Ordinal);
                }

                if (pos >= 0)
                {
                    textValue = textValue.Substring(0, pos);
                }
            }

            return textValue;
        }

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte 'value' in einen System.string.
        /// Der Parameter 'dataType' gibt das erwartete FetchXML Datentyp an.
        /// </summary>
        /// <param name="value">Wert, der geprueft werden soll.</param>
        /// <param name="useCurrentCulture">
        /// Angabe, ob die aktuelle Culture verwendet werden soll. Ansonsten wird die Zeichenfolge
        /// im vom FetchXML erwarteten Format (Invariant Culture) formatiert.
        /// </param>
        /// <param name="dataType">Datentyp des Wertes 'value'.</param>
        /// <returns>Zeichenfolgeobjekt ausgerichtet an den Quelldatentyp.</returns>
        /// <seealso cref="Enumerations.DataTypeDataRecord"/>
        /// <seealso cref="Enumerations.DataTypeSimple"/>
        /// <seealso cref="Enumerations.DataTypeExtended"/>
        public static string ToString(object value, bool useCurrentCulture, Enumerations.DataTypeDataRecord dataType)
        {
            var dataTypeSimple = DataTypeDataRecordToSimple(dataType);

            return ToString(value, useCurrentCulture, dataTypeSimple);
        }

        /// <summary>
        /// Die Methode konvertiert die Eingabewerte 'value' in einen System.string.
        /// Der Parameter 'dataType' gibt das erwartete FetchXML Datentyp an.
        /// </summary>
        /// <param name="value">Wert, der geprueft werden soll.</param>
        /// <param name="useCurrentCulture">
        /// Angabe, ob die aktuelle Culture verwendet werden soll. Ansonsten wird die Zeichenfolge
        /// im vom FetchXML erwarteten Format (Invariant Culture) formatiert.
        /// </param>
        /// <param name="dataType">Datentyp des Wertes 'value'.</param>
        /// <returns>Zeichenfolgeobjekt ausgerichtet an den Quelldatentyp.</returns>
        /// <seealso cref="Enumerations.DataTypeDataRecord"/>
        /// <seealso cref="Enumerations.DataTypeSimple"/>
        /// <seealso cref="Enumerations.DataTypeExtended"/>
        public static string ToString(object value, bool useCurrentCulture, Enumerations.DataTypeExtended dataType)
        {
            var dataTypeSimple = DataTypeExtendedToSimple(dataType);

            return ToString(value, useCurrentCulture, dataTypeSimple);
        }

        #endregion --- string ---

        #region --- URI ---

        /// <summary>
        /// Die Methode erzeugt eine absolute Uri basiert auf der angegebenen Zeichenfolge.
        /// </summary>
        /// <param name="value">Uri als Zeichenfolgeobjekt.</param>
        /// <returns>Gueltiger Uri string.</returns>
        public static string ToUriString(object value)
        {
            if (value == null)
            {
                return string.Empty;
            }

            string textValue = value.ToString();
            if (string.IsNullOrEmpty(textValue))
            {
                return string.Empty;
            }

            Uri url;
            // Only absolute URIs are accepted; relative text such as "page.html" logs a warning
            // and gives an empty string.
            if (Uri.TryCreate(textValue, UriKind.Absolute, out url))
            {
                return url.ToString();
            }

            TraceLog.Logger.Warning(string.Format(_conversionErrorFormat, textValue, "Uri"));
            return string.Empty;
        }

        #endregion --- URI ---

        #endregion --- ToString ---



        #region --- Datentyp ---

        #region --- GetDelimiter ---

        /// <summary>
        /// Die Methode gibt die verwendeten Datenzeichenzeichentrenner des Wertes 'dataType' an.
        /// Alle nicht spezifizierten Werte sind Nullzeichen.
        /// </summary>
        /// <param name="dataType">Datentyp, dessen Delimiter angegeben werden sollen.</param>
        /// <returns>Delimiter-Zeichenwert.</returns>
        public static Char GetDelimiter(Enumerations.DataTypeDataRecord dataType)
        {
            return GetDelimiter(DataTypeDataRecordToSimple(dataType));
        }

        /// <summary>
        /// Die Methode gibt die verwendeten Datenzeichenzeichentrenner des Wertes 'dataType' an.
        /// Alle nicht spezifizierten Werte sind Nullzeichen.
        /// </summary>
        /// <param name="dataType">Datentyp, dessen Delimiter angegeben werden sollen.</param>
        /// <returns>Delimiter-Zeichenwert.</returns>
        public static Char GetDelimiter(Enumerations.DataTypeSimple dataType)
        {
            // Gives the character that encloses a literal of this type: a double quote for
            // strings, # for dates and times, and the null character for all others.
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.String:
                    return '\"';
                case Enumerations.DataTypeSimple.Date:
                case Enumerations.DataTypeSimple.DateTime:
                case Enumerations.DataTypeSimple.Time:
                    return '#';
                default:
                    return '\0';
            }
        }

        #endregion --- GetDelimiter ---

        #region --- DataTypeDataRecordToSimple ---

        /// <summary>
        /// Die Methode liefert den dem Datentyp DataTypeDataRecord moeglichst angenaehernten Filter-Datentyp.
        /// </summary>
        /// <param name="dataType">DataRecord-Datentyp.</param>
        /// <returns>Angenaeherten Filter-Datentyp.</returns>
        /// <seealso cref="Enumerations.DataTypeDataRecord"/>
        /// <seealso cref="Enumerations.DataTypeSimple"/>
        public static Enumerations.DataTypeSimple DataTypeDataRecordToSimple(Enumerations.DataTypeDataRecord dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeDataRecord.Undefined:
                    return Enumerations.DataTypeSimple.Undefined;
                case Enumerations.DataTypeDataRecord.Boolean:
                    return Enumerations.DataTypeSimple.Boolean;
                case Enumerations.DataTypeDataRecord.Integer:
                case Enumerations.DataTypeDataRecord.IndexedString:
                case Enumerations.DataTypeDataRecord.IndexedImage:
                    return Enumerations.DataTypeSimple.Integer;
                case Enumerations.DataTypeDataRecord.Decimal:
                case Enumerations.DataTypeDataRecord.Currency:
                    return Enumerations.DataTypeSimple.Decimal;
                case Enumerations.DataTypeDataRecord.Duration:
                    return Enumerations.DataTypeSimple.Duration;
                case Enumerations.DataTypeDataRecord.Date:
                    return Enumerations.DataTypeSimple.Date;
                case Enumerations.DataTypeDataRecord.DateTime:
                    return Enumerations.DataTypeSimple.DateTime;
                case Enumerations.DataTypeDataRecord.Time:
                    return Enumerations.DataTypeSimple.Time;
                case Enumerations.DataTypeDataRecord.String:
                case Enumerations.DataTypeDataRecord.StringList:
                    return Enumerations.DataTypeSimple.String;
                case Enumerations.DataTypeDataRecord.DataClassKey:
                case Enumerations.DataTypeDataRecord.DataClassKeyAsPrimaryKey:
                case Enumerations.DataTypeDataRecord.DataClassMatchCode:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtension:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode:
                case Enumerations.DataTypeDataRecord.PostalCodeCountry:
                case Enumerations.DataTypeDataRecord.PostalCodeNumber:
                case Enumerations.DataTypeDataRecord.PostalCodeCity:
                    return Enumerations.DataTypeSimple.String;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return Enumerations.DataTypeSimple.Undefined;
            }
        }

        #endregion --- DataTypeDataRecordToSimple ---

        #region --- DataTypeExtendedToSimple ---

        /// <summary>
        /// Die Methode liefert den dem Datentyp DataTypeExtended moeglichst angenaehernten Filter-Datentyp.
        /// </summary>
        /// <param name="dataType">Erweiterter Datentyp.</param>
        /// <returns>Angenaeherten Filter-Datentyp.</returns>
        /// <seealso cref="Enumerations.DataTypeExtended"/>
        /// <seealso cref="Enumerations.DataTypeSimple"/>
        public static Enumerations.DataTypeSimple DataTypeExtendedToSimple(Enumerations.DataTypeExtended dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeExtended.Undefined:
                    return Enumerations.DataTypeSimple.Undefined;
                case Enumerations.DataTypeExtended.Boolean:
                    return Enumerations.DataTypeSimple.Boolean;
                case Enumerations.DataTypeExtended.Integer:
                case Enumerations.DataTypeExtended.IndexedString:
                case Enumerations.DataTypeExtended.IndexedImage:
                    return Enumerations.DataTypeSimple.Integer;
                case Enumerations.DataTypeExtended.Decimal:
                case Enumerations.DataTypeExtended.Currency:
                    return Enumerations.DataTypeSimple.Decimal;
                case Enumerations.DataTypeExtended.Duration:
                    return Enumerations.DataTypeSimple.Duration;
                case Enumerations.DataTypeExtended.Date:
                    return Enumerations.DataTypeSimple.Date;
                case Enumerations.DataTypeExtended.DateTime:
                    return Enumerations.DataTypeSimple.DateTime;
                case Enumerations.DataTypeExtended.Time:
                    return Enumerations.DataTypeSimple.Time;
                case Enumerations.DataTypeExtended.String:
                case Enumerations.DataTypeExtended.StringList:
                    return Enumerations.DataTypeSimple.String;
                case Enumerations.DataTypeExtended.DataClassKey:
                    return Enumerations.DataTypeSimple.String;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return Enumerations.DataTypeSimple.Undefined;
            }
        }

        #endregion --- DataTypeExtendedToSimple ---

        #region --- DataTypeExtendedToDataRecord ---

        /// <summary>
        /// Die Methode liefert den dem Datentyp DataTypeExtended die entsprechende DataRecord-Datentyp.
        /// </summary>
        /// <param name="dataType">Erweiterter Datentyp.</param>
        /// <returns>Filter-Datentyp.</returns>
        /// <seealso cref="Enumerations.DataTypeExtended"/>
        /// <seealso cref="Enumerations.DataTypeDataRecord"/>
        public static Enumerations.DataTypeDataRecord DataTypeExtendedToDataRecord(Enumerations.DataTypeExtended dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeExtended.Undefined:
                    return Enumerations.DataTypeDataRecord.Undefined;
                case Enumerations.DataTypeExtended.Boolean:
                    return Enumerations.DataTypeDataRecord.Boolean;
                case Enumerations.DataTypeExtended.Integer:
                case Enumerations.DataTypeExtended.IndexedString:
                case Enumerations.DataTypeExtended.IndexedImage:
                    return Enumerations.DataTypeDataRecord.Integer;
                case Enumerations.DataTypeExtended.Decimal:
                case Enumerations.DataTypeExtended.Currency:
                    return Enumerations.DataTypeDataRecord.Decimal;
                case Enumerations.DataTypeExtended.Duration:
                    return Enumerations.DataTypeDataRecord.Duration;
                case Enumerations.DataTypeExtended.Date:
                    return Enumerations.DataTypeDataRecord.Date;
                case Enumerations.DataTypeExtended.DateTime:
                    return Enumerations.DataTypeDataRecord.DateTime;
                case Enumerations.DataTypeExtended.Time:
                    return Enumerations.DataTypeDataRecord.Time;
                case Enumerations.DataTypeExtended.String:
                case Enumerations.DataTypeExtended.StringList:
                    return Enumerations.DataTypeDataRecord.String;
                case Enumerations.DataTypeExtended.DataClassKey:
                    return Enumerations.DataTypeDataRecord.String;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return Enumerations.DataTypeDataRecord.Undefined;
            }
        }

        #endregion --- DataTypeExtendedToDataRecord ---

        #region --- DataTypeDataRecordToExtended ---

        /// <summary>
        /// Die Methode liefert den dem Datentyp DataRecord die entsprechende DataExtended.
        /// </summary>
        /// <param name="dataType">DataRecord-Datentyp.</param>
        /// <returns>Filter-Datentyp.</returns>
        public static Enumerations.DataTypeExtended DataTypeDataRecordToExtended(Enumerations.DataTypeDataRecord dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeDataRecord.Undefined:
                    return Enumerations.DataTypeExtended.Undefined;
                case Enumerations.DataTypeDataRecord.Boolean:
                    return Enumerations.DataTypeExtended.Boolean;
                case Enumerations.DataTypeDataRecord.Integer:
                    return Enumerations.DataTypeExtended.Integer;
                case Enumerations.DataTypeDataRecord.IndexedString:
                    return Enumerations.DataTypeExtended.IndexedString;
                case Enumerations.DataTypeDataRecord.IndexedImage:
                    return Enumerations.DataTypeExtended.IndexedImage;
                case Enumerations.DataTypeDataRecord.Decimal:
                    return Enumerations.DataTypeExtended.Decimal;
                case Enumerations.DataTypeDataRecord.Currency:
                    return Enumerations.DataTypeExtended.Currency;
                case Enumerations.DataTypeDataRecord.Duration:
                    return Enumerations.DataTypeExtended.Duration;
                case Enumerations.DataTypeDataRecord.Date:
                    return Enumerations.DataTypeExtended.Date;
                case Enumerations.DataTypeDataRecord.DateTime:
                    return Enumerations.DataTypeExtended.DateTime;
                case Enumerations.DataTypeDataRecord.Time:
                    return Enumerations.DataTypeExtended.Time;
                case Enumerations.DataTypeDataRecord.String:
                case Enumerations.DataTypeDataRecord.PostalCodeCountry:
                case Enumerations.DataTypeDataRecord.PostalCodeNumber:
                case Enumerations.DataTypeDataRecord.PostalCodeCity:
                    return Enumerations.DataTypeExtended.String;
                case Enumerations.DataTypeDataRecord.DataClassKey:
                case Enumerations.DataTypeDataRecord.DataClassKeyAsPrimaryKey:
                    return Enumerations.DataTypeExtended.DataClassKey;
                case Enumerations.DataTypeDataRecord.DataClassMatchCode:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtension:
                case Enumerations.DataTypeDataRecord.DataClassKeyExtensionMatchcode:
                    return Enumerations.DataTypeExtended.String;
                case Enumerations.DataTypeDataRecord.StringList:
                    return Enumerations.DataTypeExtended.StringList;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return Enumerations.DataTypeExtended.Undefined;
            }
        }

        #endregion --- DataTypeDataRecordToExtended ---

        #region --- DataTypeSimpleToExtended ---

        /// <summary>
        /// Die Methode liefert den dem Datentyp DataTypeSimple die entsprechende DataTypeExtended.
        /// </summary>
        /// <param name="dataType">DataTypeSimple-Datentyp.</param>
        /// <returns>DataTypeExtendedo-Datentyp.</returns>
        public static Enumerations.DataTypeExtended DataTypeSimpleToExtended(Enumerations.DataTypeSimple dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.Undefined:
                    return Enumerations.DataTypeExtended.Undefined;
                case Enumerations.DataTypeSimple.Boolean:
                    return Enumerations.DataTypeExtended.Boolean;
                case Enumerations.DataTypeSimple.Integer:
                    return Enumerations.DataTypeExtended.Integer;
                case Enumerations.DataTypeSimple.Decimal:
                    return Enumerations.DataTypeExtended.Decimal;
                case Enumerations.DataTypeSimple.Date:
                    return Enumerations.DataTypeExtended.Date;
                case Enumerations.DataTypeSimple.DateTime:
                    return Enumerations.DataTypeExtended.DateTime;
                case Enumerations.DataTypeSimple.Time:
                    return Enumerations.DataTypeExtended.Time;
                case Enumerations.DataTypeSimple.Duration:
                    return Enumerations.DataTypeExtended.Duration;
                case Enumerations.DataTypeSimple.String:
                    return Enumerations.DataTypeExtended.String;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return Enumerations.DataTypeExtended.Undefined;
            }
        }

        #endregion --- DataTypeSimpleToExtended ---

        #region --- DataTypeSimpleToSystem ---

        /// <summary>
        /// Die Methode liefert den einfachen Datentyp.
        /// </summary>
        /// <param name="dataType">FetchXML Datentyp.</param>
        /// <returns>ADO.NET Datentyp.</returns>
        public static Type DataTypeSimpleToSystem(Enumerations.DataTypeSimple dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.Undefined:
                    return typeof(object);
                case Enumerations.DataTypeSimple.Boolean:
                    return typeof(bool);
                case Enumerations.DataTypeSimple.Duration:
                    return typeof(int);
                case Enumerations.DataTypeSimple.Integer:
                    return typeof(int);
                case Enumerations.DataTypeSimple.Decimal:
                    return typeof(decimal);
                case Enumerations.DataTypeSimple.Date:
                case Enumerations.DataTypeSimple.DateTime:
                    return typeof(DateTime);
                case Enumerations.DataTypeSimple.Time:
                    return typeof(string);
                // Time maps to string because ToTime returns text. Every type not listed here is
                // also reported as string, with no warning.
                default:
                    return typeof(string);
            }
        }

        #endregion --- DataTypeSimpleToSystem ---

        #region --- DataTypeDataRecordFromSimple ---

        /// <summary>
        /// Die Methode liefert den dem Datentyp DataTypeSimple die entsprechende DataRecord-Datentyp.
        /// </summary>
        /// <param name="dataType">DataTypeSimple-Datentyp.</param>
        /// <returns>DataTypeDataRecord-Datentyp.</returns>
        public static Enumerations.DataTypeDataRecord DataTypeDataRecordFromSimple(Enumerations.DataTypeSimple dataType)
        {
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.Undefined:
                    return Enumerations.DataTypeDataRecord.Undefined;
                case Enumerations.DataTypeSimple.Boolean:
                    return Enumerations.DataTypeDataRecord.Boolean;
                case Enumerations.DataTypeSimple.Integer:
                    return Enumerations.DataTypeDataRecord.Integer;
                case Enumerations.DataTypeSimple.Decimal:
                    return Enumerations.DataTypeDataRecord.Decimal;
                case Enumerations.DataTypeSimple.Date:
                    return Enumerations.DataTypeDataRecord.Date;
                case Enumerations.DataTypeSimple.DateTime:
                    return Enumerations.DataTypeDataRecord.DateTime;
                case Enumerations.DataTypeSimple.Time:
                    return Enumerations.DataTypeDataRecord.Time;
                case Enumerations.DataTypeSimple.String:
                    return Enumerations.DataTypeDataRecord.String;
                // Duration is listed here, but Duration in DataTypeSimple maps to Duration in
                // DataTypeDataRecord one to one, as do all other simple types.
                case Enumerations.DataTypeSimple.Duration:
                    return Enumerations.DataTypeDataRecord.Duration;
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return Enumerations.DataTypeDataRecord.Undefined;
            }
        }

        #endregion --- DataTypeDataRecordFromSimple ---

        #region --- DataTypeSimpleFromSystem ---

        /// <summary>
        /// Die Methode liefert aus einem System.* Obejekttypen einen entsprechenden Datentypen.
        /// Die Date- und DateTime werden als gleichwertig betrachtet.
        /// </summary>
        /// <param name="value">Obejektodatentyp, der abgefragt werden soll.</param>
        /// <returns>Simpler Datentyp (String, Boolean, Decimal, DateTime, Int).</returns>
        public static Enumerations.DataTypeSimple DataTypeSimpleFromSystem(Type value)
        {
            if (value == typeof(bool))
            {
                return Enumerations.DataTypeSimple.Boolean;
            }

            // short, int and long all map to Integer, and DateTime maps to DateTime, never Date.
            // Every other type, null included, is reported as String.
            if (value == typeof(short) || value == typeof(int) || value == typeof(long))
            {
                return Enumerations.DataTypeSimple.Integer;
            }

            if (value == typeof(decimal))
            {
                return Enumerations.DataTypeSimple.Decimal;
            }

            if (value == typeof(DateTime))
            {
                return Enumerations.DataTypeSimple.DateTime;
            }

            return Enumerations.DataTypeSimple.String;
        }

        #endregion --- DataTypeSimpleFromSystem ---

        #region --- DataTypeExtendedToSystemType ---

        /// <summary>
        /// Die Methode liefert den Frameworkdatentyp zum erweiterten Datentyp.
        /// </summary>
        public static Type DataTypeExtendedToSystemType(Enumerations.DataTypeExtended dataType)
        {
            // Extended types that DataTypeExtendedToSimple cannot map become Undefined and are
            // therefore reported as object.
            return DataTypeSimpleToSystem(DataTypeExtendedToSimple(dataType));
        }

        #endregion --- DataTypeExtendedToSystemType ---

        #endregion --- Datentyp ---

        #region --- DateTimeToISOString ein String im ISO Format ---

        /// <summary>
        /// Erstellt aus einem datetime-Wert einen time stamp im ISO 8601 Format.
        /// </summary>
        public static string DateTimeToISOString(DateTime value)
        {
            // Hinweis: FetchXML format is always inveriant culture.
            return value.ToString("s", CultureInfo.InvariantCulture);
        }
        #endregion --- DateTimeToISOString ein String im ISO Format ---

        #region --- StringToExpression ---

        /// <summary>
        /// Die Methode nimmt die Eingaebe eines FetchXML-Ausdrucks in sqlstatement-Notatation und wandelt sie in die FetchXML-Notatation um.
        /// </summary>
        public static IExpression StringToExpression(String expressionString)
        {
            // Returns null for null or empty text; the URI parse is never reached.
            if (string.IsNullOrEmpty(expressionString))
            {
                return null;
            }

            // String concatenation inside the loop builds a new string for every character, so the
            // cost grows with the square of the input length.
            var replacedExpression        = "";
            Boolean inAnExpressionBlock = false;
            // Scans the filter text one character at a time and writes a rewritten copy:
            // double-quoted literals become single-quoted, and outside literals the words and, or,
            // not and the signs =, >, >=, <, <= become the words eq, gt, ge, lt, le. For example,
            // Name = "O'Neil" and Age >= 18 becomes Name eq 'O''Neil' and Age ge 18.
            for (int i = 0; i < expressionString.Length; i++)
            {
                Boolean markKeywordAlreadyProcessed = false;

                //
                // Switch ON/OFF the expression scan block
                //
                if (expressionString[i] == '"')
                {
                    if (!inAnExpressionBlock)
                        markKeywordAlreadyProcessed = true;

                    inAnExpressionBlock = !inAnExpressionBlock;
                }

                //
                // process the expression sequence of tokens
                //
                if (inAnExpressionBlock)
                {
                    // Within a literal, a single quote is doubled so it survives inside the
                    // single-quoted output, a backslash is replaced by MaskBackSlash so the
                    // URI parse below does not read it as an escape, and % & # + are
                    // percent-encoded so the URI parse gives them back unchanged.
                    if (markKeywordAlreadyProcessed)
                    {
                        replacedExpression += "'";
                    }
                    else if (expressionString[i] == '\'')
                    {
                        replacedExpression += "''";
                    }
                    else if (expressionString[i] == '\\')
                    {
                        replacedExpression += MaskBackSlash;
                    }
                    else if ("%&#+".IndexOf(expressionString[i]) >= 0)
                    {
                        replacedExpression += Uri.EscapeDataString(expressionString[i].ToString());
                    }
                    else
                    {
                        replacedExpression += expressionString[i];
                    }
                }
                //
                // The expression sequence of tokens has ended ... ,
                // now we have to scan thhe next block and replace the variables
                //
                else
                {
                    switch (expressionString[i])
                    {
                        case 'a':
                        case 'A':
                            Boolean keywordAndAlreadyProcessed = false;
                            // The keyword and is only recognised with a blank directly before and
                            // after it, so words that merely contain the letters (for example
                            // "Band" or "andere") are copied unchanged. The check i - 1 >= 0 means
                            // and at the very start of the text is never treated as a keyword.
                            if (i - 1 >= 0 && i + 3 < expressionString.Length)
                            {
                                if (expressionString[i + 1] == 'n' || expressionString[i + 1] == 'N')
                                {
                                    if (expressionString[i + 2] == 'd' || expressionString[i + 2] == 'D')
                                    {
                                        if (expressionString[i - 1] == ' ' && expressionString[i + 3] == ' ')
                                        {
                                            keywordAndAlreadyProcessed = true;
                                            replacedExpression = AddLeadingBlank(expressionString, i, replacedExpression);
                                            replacedExpression += "and";
                                            // Skips the remaining two letters of the keyword; the
                                            // loop's own increment then moves past the last one.
                                            i += 2;
                                            replacedExpression = AddFollowingBlank(expressionString, i, replacedExpression);
                                        }
                                    }
                                }
                            }
                            if (!keywordAndAlreadyProcessed) replacedExpression += expressionString[i];
                            break;
                        case 'o':
                        case 'O':
                            Boolean keywordOrAlreadyProcessed = false;
                            // Like and: or needs a blank on both sides, so "Order" or "for" stay
                            // untouched; i++ then skips the r.
                            if (i - 1 >= 0 && i + 2 < expressionString.Length)
                            {
                                if (expressionString[i + 1] == 'r' || expressionString[i + 1] == 'R')
                                {
                                    if (expressionString[i - 1] == ' ' && expressionString[i + 2] == ' ')
                                    {
                                        keywordOrAlreadyProcessed = true;
                                        replacedExpression = AddLeadingBlank(expressionString, i, replacedExpression);
                                        replacedExpression += "or";
                                        i++;
                                        replacedExpression = AddFollowingBlank(expressionString, i, replacedExpression);
                                    }
                                }
                            }
                            if (!keywordOrAlreadyProcessed) replacedExpression += expressionString[i];
                            break;
                        case 'n':
                        case 'N':
                            Boolean keywordNotAlreadyProcessed = false;
                            // Unlike and and or, not needs no blank before it, only one after it,
                            // because it may open the expression. For example, "not Active"
                            // becomes "not Active", while "Notes" is left as it is since no blank
                            // follows the t.
                            if (i + 3 < expressionString.Length)
                            {
                                if (expressionString[i + 1] == 'o' || expressionString[i + 1] == 'O')
                                {
                                    if (expressionString[i + 2] == 't' || expressionString[i + 2] == 'T')
                                    {
                                        if (expressionString[i + 3] == ' ')
                                        {
                                            keywordNotAlreadyProcessed = true;
                                            replacedExpression = AddLeadingBlank(expressionString, i, replacedExpression);
                                            replacedExpression += "not";
                                            i += 2;
                                            replacedExpression = AddFollowingBlank(expressionString, i, replacedExpression);
                                        }
                                    }
                                }
                            }
                            if (!keywordNotAlreadyProcessed) replacedExpression += expressionString[i];
                            break;
                        // Reached when a quote closes a literal, because the toggle above has
                        // already switched the mode off. Two quotes in a row ("") inside a literal
                        // stand for a literal double quote: it is written out and the literal mode
                        // is switched back on, so the literal continues.
                        case '"':
                            if (expressionString.Length > i + 1)
                            {
                                if (expressionString[i] == '"' && expressionString[i + 1] == '"')
                                {
                                    replacedExpression += "\"";
                                    inAnExpressionBlock = true;
                                    i++;
                                    break;
                                }
                            }

                            // A single closing quote ends the literal and is written as a single
                            // quote, matching the opening one.
                            replacedExpression += "'";
                            break;
                        // Each comparison sign is padded with blanks where the text had none, so
                        // Age>=18 becomes Age ge 18 and the word operator stays a separate token.
                        case '=':
                            replacedExpression = AddLeadingBlank(expressionString, i, replacedExpression);
                            replacedExpression += "eq";
                            replacedExpression = AddFollowingBlank(expressionString, i, replacedExpression);
                            break;
                        case '>':
                            replacedExpression = AddLeadingBlank(expressionString, i, replacedExpression);
                            Boolean isGreaterOrEqual = false;
                            // Looks one character ahead, so >= is turned into a single ge instead
                            // of gt followed by eq; i++ consumes the equals sign.
                            if (expressionString.Length > i + 1 && expressionString[i + 1] == '=')
                            {
                                isGreaterOrEqual = true;
                                i++;
                            }
                            if (isGreaterOrEqual) replacedExpression += "ge";
                            else replacedExpression += "gt";
                            replacedExpression = AddFollowingBlank(expressionString, i, replacedExpression);
                            break;
                        case '<':
                            replacedExpression = AddLeadingBlank(expressionString, i, replacedExpression);
                            Boolean isLessOrEqual = false;
                            // Same look-ahead as for >: <= becomes le, and a lone < becomes lt.
                            if (expressionString.Length > i + 1 && expressionString[i + 1] == '=')
                            {
                                isLessOrEqual = true;
                                i++;
                            }
                            if (isLessOrEqual) replacedExpression += "le";
                            else replacedExpression += "lt";
                            replacedExpression = AddFollowingBlank(expressionString, i, replacedExpression);
                            break;
                        default:
                            replacedExpression += expressionString[i];
                            break;
                    }
                }
            }


            IExpression filterExpression = null;
            // The rewritten filter is put into the where parameter of a fixed dummy SData URL, so
            // the SData URI parser can be used to build the expression tree. Only the where part
            // of this URL is used; the host and path are never contacted.
            var uri = "http://myServer:80/sdata/app/db;123/resource?where=" + replacedExpression;
            var sdataUri = new SDataUri();
            sdataUri.Parse(uri, new SimpleHttpHeaders());

            // Returns null if the parser finds no query parameters or no where expression. Null is
            // also the result for empty input.
            if (sdataUri.SDataQueryParameters != null
                && sdataUri.SDataQueryParameters.WhereExpression != null)
            {
                filterExpression = sdataUri.SDataQueryParameters.WhereExpression;
            }


            return filterExpression;
        }


        /// <summary>
        /// Die Methode haengt ein Leerzeichen rechts an den Ausdruck, falls noetig.
        /// </summary>
        /// <param name="expressionString">Original-Expression-Text.</param>
        /// <param name="c">Schlüssellosungsposition.</param>
        /// <param name="replacedExpression">Gibt den bereing ersetzten Ausdruck aus.</param>
        /// <returns>Veränderter Ausdruck aus.</returns>
        private static string AddFollowingBlank(string expressionString, int c, string replacedExpression)
        {
            // Adds a blank after a replaced keyword or operator only when another character
            // follows and that character is not already a blank, so blanks are never doubled and
            // no trailing blank is added at the end.
            if (expressionString.Length > c + 1 && expressionString[c + 1] != ' ')
            {
                replacedExpression += " ";
            }

            return replacedExpression;
        }

        /// <summary>
        /// Die Methode haengt ein Leerzeichen links vor den Ausdruck, falls noetig.
        /// </summary>
        /// <param name="expressionString">Original-Expression-Text.</param>
        /// <param name="c">Schlüssellosungsposition.</param>
        /// <param name="replacedExpression">Gibt den bereing ersetzten Ausdruck aus.</param>
        /// <returns>Veränderter Ausdruck aus.</returns>
        private static string AddLeadingBlank(string expressionString, int c, string replacedExpression)
        {
            // Adds a blank before the keyword only when it is not at position 0 and the character
            // before it in the source text is not a blank. The check uses the source text, not
            // what has been written so far.
            if (c > 0 && expressionString[c - 1] != ' ')
            {
                replacedExpression += " ";
            }

            return replacedExpression;
        }

        #endregion --- StringToExpression ---

        #endregion --- Freigabe --------------------------------------------------
    }
}

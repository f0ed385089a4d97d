using System;
using System.Globalization;
using System.Text;
using System.Threading;
using Renlarex.Shared.RealTimeData.Common.Exceptions;

namespace Renlarex.Shared.RealTimeData.Common.Utilities
{
    public static class Formatting
    {
        #region  Culture Ermittlung der UserCulture
        /// <summary>
        /// The culture is read on a freshly started thread, so the result is the process default
        /// culture for new threads, not a culture set on the calling thread.
        /// </summary>
        public static string GetUserCulture()
        {
            var resultValue = new ThreadCultureState();
            var thread = new Thread(SetUserCultureState);
            thread.Start(resultValue);
            // Join blocks until the worker has written Result; without it Result could still be
            // null when Name is read.
            thread.Join();

            return resultValue.Result.Name;
        }

        /// <summary>
        /// Runs on the worker thread; the state object is the only channel back to the caller.
        /// </summary>
        private static ParameterizedThreadStart SetUserCultureState = s =>
        {
            var resultHolder = (ThreadCultureState)s;
            resultHolder.Result = Thread.CurrentThread.CurrentCulture;
        };

        private class ThreadCultureState
        {
            public CultureInfo Result { get; set; }
        }
        #endregion

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Der Wert.</param>
        /// <param name="dataType">Der Datentyp der diesem Wert zugeordnet ist.</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string Format(object value, Enumerations.DataTypeSimple dataType, bool useCurrentCulture)
        {
            // Two decimal places is the default for every overload that omits decimalPlaces.
            return Format(value, dataType, 2, useCurrentCulture);
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Der Wert.</param>
        /// <param name="dataType">Der Datentyp der diesem Wert zugeordnet ist.</param>
        /// <param name="decimalPlaces">Anzahl der genutzten Dezimalstellen (für Datentyp Decimal)</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string Format(object value, Enumerations.DataTypeSimple dataType, int decimalPlaces, bool useCurrentCulture)
        {
            // Null always gives an empty string, whatever the data type.
            if (value == null)
            {
                return string.Empty;
            }
            switch (dataType)
            {
                case Enumerations.DataTypeSimple.Undefined:
                    return value.ToString();
                case Enumerations.DataTypeSimple.Boolean:
                    return FormatBoolean(value);
                case Enumerations.DataTypeSimple.Integer:
                    return FormatInteger(value);
                case Enumerations.DataTypeSimple.Decimal:
                    return FormatDecimal(value, decimalPlaces, useCurrentCulture);
                case Enumerations.DataTypeSimple.DateTime:
                    // DataTypeSimple keeps Date and DateTime apart, unlike the business-process
                    // parameter overload below.
                    return FormatDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeSimple.Date:
                    return FormatDate(value, useCurrentCulture);
                case Enumerations.DataTypeSimple.String:
                    return value.ToString();
                default:
                    // Unknown types are logged and still rendered with ToString, so formatting
                    // never fails on a new enum value.
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value.ToString();
            }
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Der Wert.</param>
        /// <param name="dataType">Der Datentyp der diesem Wert zugeordnet ist.</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string Format(object value, Enumerations.DataTypeBusinessProcessParameter dataType, bool useCurrentCulture)
        {
            return Format(value, dataType, 2, useCurrentCulture);
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Der Wert.</param>
        /// <param name="dataType">Der Datentyp der diesem Wert zugeordnet ist.</param>
        /// <param name="decimalPlaces">Anzahl der genutzten Dezimalstellen (für Datentyp Decimal)</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string Format(object value, Enumerations.DataTypeBusinessProcessParameter dataType, int decimalPlaces, bool useCurrentCulture)
        {
            if (value == null)
            {
                return string.Empty;
            }
            switch (dataType)
            {
                case Enumerations.DataTypeBusinessProcessParameter.Undefined:
                    return value.ToString();
                case Enumerations.DataTypeBusinessProcessParameter.Boolean:
                    return FormatBoolean(value);
                case Enumerations.DataTypeBusinessProcessParameter.Integer:
                    return FormatInteger(value);
                case Enumerations.DataTypeBusinessProcessParameter.Decimal:
                    return FormatDecimal(value, decimalPlaces, useCurrentCulture);
                case Enumerations.DataTypeBusinessProcessParameter.Date:
                    // Parameters of type Date get the full date and time text, not the short date.
                    return FormatDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeBusinessProcessParameter.String:
                    return value.ToString();
                case Enumerations.DataTypeBusinessProcessParameter.DataSourceFieldName:
                    return value.ToString();
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value.ToString();
            }
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Der Wert.</param>
        /// <param name="dataType">Der Datentyp der diesem Wert zugeordnet ist.</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string Format(object value, Enumerations.DataTypeExtended dataType, bool useCurrentCulture)
        {
            return Format(value, dataType, 2, useCurrentCulture);
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Der Wert.</param>
        /// <param name="dataType">Der Datentyp der diesem Wert zugeordnet ist.</param>
        /// <param name="decimalPlaces">Anzahl der genutzten Dezimalstellen (für Datentyp Decimal)</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string Format(object value, Enumerations.DataTypeExtended dataType, int decimalPlaces, bool useCurrentCulture)
        {
            if (value == null)
            {
                return string.Empty;
            }
            switch (dataType)
            {
                case Enumerations.DataTypeExtended.Undefined:
                    return value.ToString();
                case Enumerations.DataTypeExtended.Boolean:
                    return FormatBoolean(value);
                case Enumerations.DataTypeExtended.Integer:
                    return FormatInteger(value);
                case Enumerations.DataTypeExtended.Decimal:
                    return FormatDecimal(value, decimalPlaces, useCurrentCulture);
                case Enumerations.DataTypeExtended.Date:
                    return FormatDate(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.DateTime:
                    return FormatDateTime(value, useCurrentCulture);
                case Enumerations.DataTypeExtended.String:
                case Enumerations.DataTypeExtended.IndexedString:
                case Enumerations.DataTypeExtended.IndexedImage:
                case Enumerations.DataTypeExtended.StringList:
                    return value.ToString();
                case Enumerations.DataTypeExtended.DataClassKey:
                    return value.ToString();
                default:
                    TraceLog.Logger.Warning("Unbekannter Datentyp!");
                    return value.ToString();
            }
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Objekt, das konvertiert werden soll</param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string FormatBoolean(object value)
        {
            if (value == null)
            {
                return string.Empty;
            }
            var result = false;
            // DBNull formats as "False" instead of empty, unlike the date formatters.
            if (!(value is DBNull))
            {
                //Stringbasiere "Ja"/"Nein"-Values werden jetzt berücksichtigt
                if (value is string)
                {
                    // Strings go through the yes/no check, so only the texts it accepts count as
                    // true and everything else is false.
                    result = ValidateDataType.IsBooleanStringTrue((string)value);
                }
                else
                {
                    result = Conversion.ToBoolean(value);
                }
            }
            // Boolean.ToString yields "True" or "False" in every culture.
            return string.Format("{0}", result);
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Objekt, das konvertiert werden soll</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string FormatDate(object value, bool useCurrentCulture)
        {
            if (value == null)
            {
                return string.Empty;
            }
            // DBNull and empty strings give an empty result before conversion is attempted.
            if (value is DBNull)
            {
                return string.Empty;
            }
            if (value is string && String.IsNullOrEmpty((string)value))
            {
                return string.Empty;
            }
            var date = Conversion.ToDateTime(value, useCurrentCulture);
            // DateTime.MinValue is treated as "no date" and gives an empty result.
            if (DateTime.Compare(date, DateTime.MinValue) == 0)
            {
                return string.Empty; //Wenn das Mindatum, darf nichts zurückgegeben werden.
            }
            // "d" is the short date pattern: 03/15/2024 with the invariant culture, 15.03.2024
            // with de-DE.
            return date.ToString("d", useCurrentCulture
                               ? DateTimeFormatInfo.CurrentInfo
                               : DateTimeFormatInfo.InvariantInfo
                               );
        }


        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Objekt, das konvertiert werden soll</param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string FormatDateTime(object value, bool useCurrentCulture)
        {
            if (value == null)
            {
                return string.Empty;
            }
            if (value is DBNull)
            {
                return string.Empty;
            }
            if (value is string && string.IsNullOrEmpty((string)value))
            {
                return string.Empty;
            }
            var date = Conversion.ToDateTime(value, useCurrentCulture);
            if (DateTime.Compare(date, DateTime.MinValue) == 0)
            {
                return string.Empty; //Wenn das Mindatum, darf nichts zurückgegeben werden.
            }
            // Without a format string this is the general pattern "G", short date plus long time.
            return date.ToString(useCurrentCulture
                                      ? DateTimeFormatInfo.CurrentInfo
                                      : DateTimeFormatInfo.InvariantInfo
                                     );
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Objekt, das konvertiert werden soll</param>
        /// <param name="decimalPlaces"></param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string FormatDecimal(object value, int decimalPlaces, bool useCurrentCulture)
        {
            return FormatDecimal(value, decimalPlaces, useCurrentCulture, true);
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Objekt, das konvertiert werden soll</param>
        /// <param name="decimalPlaces"></param>
        /// <param name="useCurrentCulture">Flag, ob die Currentculture verwendet werden soll </param>
        /// <param name="withThousandDelimiter">Mit Tausender-Trennzeichen</param>
        /// <returns>Die String-Repräsentation dieses Elements.</returns>
        public static string FormatDecimal(object value, int decimalPlaces, bool useCurrentCulture, bool withThousandDelimiter)
        {
            // DBNull formats as zero, so it prints "0.00" with two places.
            if (value == null)
            {
                return string.Empty;
            }
            decimal result = new decimal(0);
            if (!(value is DBNull))
            {
                result = Conversion.ToDecimal(value, useCurrentCulture);
            }
            // One flag picks both the parse culture and the output culture, so the input must
            // already match the culture that is used for output.
            return FormatDecimal(result, decimalPlaces, useCurrentCulture ? CultureInfo.CurrentCulture : CultureInfo.InvariantCulture, withThousandDelimiter);
        }

        public static string FormatDecimal(decimal value, int decimalPlaces, CultureInfo culture, bool withThousandDelimiter)
        {
            return string.Format(culture, GetDecimalFormatString(decimalPlaces, withThousandDelimiter), value);
        }

        /// <summary>
        /// Builds a composite format string for string.Format, not a bare numeric pattern.
        /// </summary>
        public static string GetDecimalFormatString(int decimalPlaces, bool withThousandDelimiter)
        {
            //Format für Dezimalzahlen bilden, e.g. "{0:#,0.0000}" für 4 Dezimalstellen
            var format = new StringBuilder("{0:#" + (withThousandDelimiter ? "," : "") + "0.", 10);
            // -1 means up to four optional places: "{0:#,0.####}" turns 1234.5 into "1,234.5".
            // Other negative values add no places and leave a trailing point, as does zero, e.g.
            // "{0:#,0.}".
            if (decimalPlaces == -1)
            {
                format.Append("####"); //some arbitrary decimal places
            }
            else
            {
                // Each place is a mandatory digit, so 2 places gives "{0:#,0.00}" and 1234.5
                // becomes "1,234.50".
                for (var i = 1; i <= decimalPlaces; i++)
                {
                    format.Append("0");
                }
            }
            format.Append("}");
            return format.ToString();
        }

        /// <summary>
        /// Formatiert den übergebenen Wert entsprechend des Datentyps.
        /// </summary>
        /// <param name="value">Objekt, das konvertiert werden soll</param>
        /// <returns> Die String-Repräsentation dieses Elements.</returns>
        public static string FormatInteger(object value)
        {
            if (value == null)
            {
                return string.Empty;
            }
            // DBNull formats as "0".
            int result = 0;
            if (!(value is DBNull))
            {
                result = Conversion.ToInt32(value);
            }
            return string.Format("{0}", result);
        }

        /// <summary>
        /// Liefert eine lokalisierte Zeichenfolge.
        /// </summary>
        /// <param name="name">Der Name der gewünschten Zeichenfolge.</param>
        /// <param name="factory">Die Fabrik, die den gewünschten ResourceManager liefert.</param>
        /// <param name="languages">Die gewählte Sprache.</param>
        /// <returns>Die lokalisierte Zeichenfolge oder <code>null</code>.</returns>
        [Obsolete("Diese Funktion ist nur als Workaround für Notfälle/Bugfixing zu verwenden, bis eine richtige Lösung für Resource-Handling implementiert wird.")]
        public static string GetResourceString(string name, Renlarex.Core.Resources.ResourceManagerFactory factory, string[] languages)
        {
            // Only the first language is used; CreateSpecificCulture turns a neutral name such as
            // "de" into a specific culture.
            CultureInfo ci = (languages != null && languages.Length > 0) ? CultureInfo.CreateSpecificCulture(languages[0]) : CultureInfo.CurrentCulture;
            var res = factory.GetResourceManager(ci);
            return res.GetString(name, ci);
        }

        #region Helper zur Verarbeitung qualifizierter Metadaten-Namen
        /// <summary>
        /// Ermittelt aus den Einzelteilen den qualifizierten Metadaten-Namen eines MetaDataSolutions-Objektes für die UI.
        /// </summary>
        /// <param name="partnerId">Partner-Id.</param>
        /// <param name="packageId">Package-Id.</param>
        /// <param name="name">Eigentlicher Name des MetaDataSolutions-Objektes.</param>
        /// <returns>Qualifizierter Name.</returns>
        public static string BuildMetadataSolutionKey(string name, string partnerId, string packageId)
        {
            // Only an all-empty set of parts returns an empty string; otherwise empty parts still
            // leave their separators, so ("x","","") gives "x..".
            if (string.IsNullOrEmpty(name) && string.IsNullOrEmpty(partnerId) && string.IsNullOrEmpty(packageId))
            {
                return "";
            }
            // The order here is Name.PartnerId.PackageId, unlike BuildMetadataFullnameUI, which
            // puts the name last.
            return string.Join(".", new[] { name, partnerId, packageId });
        }

        /// <summary>
        /// Ermittelt aus dem OHNE die Sprach-Id qualifizierten Metadaten-Namen eines MetaDataSolutions-Objektes für die UI die Einzelteile.
        /// </summary>
        /// <param name="key"></param>
        /// <param name="partnerId">Partner-Id.</param>
        /// <param name="packageId">Package-Id.</param>
        /// <param name="name">Eigentlicher Name des MetaDataSolutions-Objektes.</param>
        public static void ParseMetadataSolutionKey(string key, out string name, out string partnerId, out string packageId)
        {
            if (string.IsNullOrEmpty(key))
            {
                partnerId = "";
                packageId = "";
                name = "";
                return;
            }
            try
            {
                // Extra segments are ignored, so "a.b.c.d" parses without error; fewer than three
                // segments raise IndexOutOfRange, and that becomes the format exception below.
                var keys = key.Split(".".ToCharArray());
                name = keys[0];
                partnerId = keys[1];
                packageId = keys[2];
            }
            catch (Exception)
            {
                throw new Exception(string.Format("Ungültiges Format für den qualifizierten Metadaten-Namen: {0}. ", key) + "Erwartet: Name.PartnerId.PackageId");
            }
        }

        /// <summary>
        /// Ermittelt aus den Einzelteilen den qualifizierten Metadaten-Namen eines MetaDataSolutions-Objektes für die UI.
        /// </summary>
        /// <param name="partnerId">Partner-Id.</param>
        /// <param name="packageId">Package-Id.</param>
        /// <param name="name">Eigentlicher Name des MetaDataSolutions-Objektes.</param>
        /// <returns>Qualifizierter Name in der Form Partner.Package.Name.</returns>
        public static string BuildMetadataFullnameUI(string partnerId, string packageId, string name)
        {
            // Concatenation means the empty result only occurs when all three parts are null or
            // empty.
            if (string.IsNullOrEmpty(partnerId + packageId + name))
            {
                return "";
            }
            return string.Join(".", new[] { partnerId, packageId, name });
        }

        /// <summary>
        /// Ermittelt aus dem qualifizierten Metadaten-Namen eines MetaDataSolutions-Objektes für die UI die einzelnen Bestandteile.
        /// </summary>
        /// <param name="key">Qualifizierter Metadaten-Name.</param>
        /// <param name="partnerId">Partner-Id.</param>
        /// <param name="packageId">Package-Id.</param>
        /// <param name="name">Eigentlicher Name des MetaDataSolutions-Objektes.</param>
        public static void ParseMetadataFullnameUI(string key, out string partnerId, out string packageId, out string name)
        {
            if (string.IsNullOrEmpty(key))
            {
                partnerId = "";
                packageId = "";
                name = "";
                return;
            }
            try
            {
                // Names that contain a dot shift the segments, because the key is split on every
                // dot.
                var keys = key.Split(".".ToCharArray());
                partnerId = keys[0];
                packageId = keys[1];
                name = keys[2];
            }
            catch (Exception)
            {
                throw new Exception(string.Format("Ungültiges Format für den qualifizierten Metadaten-Namen: {0}. ", key) + "Erwartet: PartnerId.PackageId.Name");
            }
        }

        #endregion
    }

}

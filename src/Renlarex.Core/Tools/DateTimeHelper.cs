using System;
using System.Globalization;
using System.Text.RegularExpressions;
using Microsoft.VisualBasic;
using Renlarex.Core.Properties;

namespace Renlarex.Core.Tools
{
    public static class DateTimeHelper
    {
        /// <summary>
        /// 30.12.1899 is day zero of the OLE Automation date. It fails IsValidDateTime, so it
        /// serves as the stored "no date" value.
        /// </summary>
        public static readonly DateTime NullDate = new DateTime(1899, 12, 30);

        /// <summary>
        /// Prüfung, ob das übergebenen Object ein Datum ist
        /// </summary>
        /// <param name="expression">Datum</param>
        /// <returns>
        /// <c>True</c>: Es ist ein Datum.
        /// <c>False</c>: Es ist kein Datum.
        /// </returns>
        public static bool IsValidDate(object expression)
        {
            // Strings are checked and converted with the current culture, so "03.02.2012" reads as
            // 3 February under de-DE but as 2 March under en-US.
            return IsDate(expression) && IsValidDateTime(Convert.ToDateTime(expression, CultureInfo.CurrentCulture));
        }

        ///<summary>
        /// Prüft, ob das Datum einen gültigen DateTime Wert besitzt.
        ///</summary>
        ///<param name="dateToCheck">DateTime zum prüfen.</param>
        public static bool IsValidDateTime(DateTime dateToCheck)
        {
            // Any year before 1900 counts as invalid, including NullDate itself and
            // DateTime.MinValue.
            return dateToCheck.Year >= 1900;
        }

        /// <summary>
        /// Prüfung, ob der Rückgabewert von Expression
        /// konvertiert werden kann
        /// </summary>
        /// <param name="expression">Datumsausdruck</param>
        /// <returns>
        /// <c>True</c>: Es ist ein Datum.
        /// <c>False</c>: Es ist kein Datum.
        /// </returns>
        public static bool IsDate(object expression)
        {
            if (expression == null) return false;

            if (expression is DateTime)
                return true;

            // Only DateTime and string are recognized; numbers and other types give false even if
            // they could be converted.
            switch (expression.GetType().FullName)
            {
                case "System.String":
                    DateTime data;
                    return DateTime.TryParse((string)expression, out data);
                default:
                    return false;
            }
        }

        /// <summary>
        /// In den SQL SERVER speicherbares Datum erzeugen
        /// Datumswerte, die kleiner sind als NullDate, werden ignoriert
        /// </summary>
        /// <param name="value">Datum</param>
        /// <returns>Datum</returns>
        public static DateTime DateToDbDate(DateTime value)
        {
            // Example: 01.01.0001 becomes 30.12.1899, while 01.01.1900 passes unchanged.
            return IsValidDateTime(value) ? value : NullDate;
        }

        /// <summary>
        /// Datum im de-DE Format
        /// </summary>
        /// <param name="value">DateTime</param>
        /// <returns>String in de-DE Format des übergebenen Wertes</returns>
        public static string DateToGerman(DateTime value)
        {
            // useUserOverride false keeps changes to the user's regional settings from altering
            // the output.
            var formatinfo = new CultureInfo("de-DE", false).DateTimeFormat;

            // Exactly midnight yields the short form "01.01.2012"; any other time yields
            // "01.01.2012 10:00:00". Milliseconds are not checked.
            if (value.Hour == 0 && value.Minute == 0 && value.Second == 0)
            {
                return value.ToString("d", formatinfo);
            }

            return value.ToString("G", formatinfo);
        }

        /// <summary>
        /// Datum im de-DE Format
        /// </summary>
        /// <param name="value">DateTime</param>
        /// <returns>String in de-DE Format des übergebenen Wertes</returns>
        public static string DateToGerman(object value)
        {
            if (IsDate(value))
            {
                return DateToGerman(Convert.ToDateTime(value, CultureInfo.CurrentCulture));
            }

            // Input that is not a date yields an empty string instead of throwing.
            return string.Empty;
        }

        /// <summary>
        /// Umwandeln des deutschen Datumsformats TT.MM.JJJJ(.) in
        /// einen DateTime Wert.
        /// </summary>
        /// <param name="value">String im korrekten Format</param>
        /// <returns>DateTime Datum</returns>
        /// <example>
        /// Umwandeln eines Datums im 
        /// <code>
        /// var text = "01.01.2012";
        /// var date = DateTimeHelper.GermanToDate(text); // 01.01.2012 00:00:00
        /// </code>
        /// Oder mit 
        /// <code>
        /// var text = "01.01.2012 10:00:00";
        /// var date = DateTimeHelper.GermanToDate(text); // 01.01.2012 10:00:00
        /// </code>
        /// </example>
        /// <exception cref="ArgumentException">Wird ein falscher Wert übergeben
        /// so wird eine <see cref="ArgumentException"/> geworfen.</exception>
        public static DateTime GermanToDate(string value)
        {
            DateTime result;
            var formatInfo = new CultureInfo("de-DE", false).DateTimeFormat;

            if (DateTime.TryParse(value, formatInfo, DateTimeStyles.None, out result))
            {
                return result;
            }

            // Reached for text the de-DE parser rejects; null also ends in the ArgumentException
            // from GermanToDateExt.
            return GermanToDateExt(value);
        }

        /// <summary>
        /// Ersatzweise Umwandlung für GermanToDate, die Datum und Uhrzeit
        /// selbst zerlegt.
        /// </summary>
        static DateTime GermanToDateExt(string value)
        {
            DateTime date;
            DateTime time;

            // Every failure inside, including FormatException and OverflowException from
            // int.Parse, is reported as the same ArgumentException.
            try
            {
                var dmy =
                    Expression.Parse(value,
                                     1, " ");
                // Parse is 1-based and returns "" for a missing part, which int.Parse rejects, so
                // an incomplete date ends in ArgumentException.
                var ddmmyyyy = Expression.Parse(dmy, 1, ".");
                var mmdd = Expression.Parse(dmy, 2, ".");
                var yy = Expression.Parse(dmy, 3, ".");
                var day = int.Parse(ddmmyyyy, CultureInfo.InvariantCulture);
                var month = int.Parse(mmdd, CultureInfo.InvariantCulture);
                var year = int.Parse(yy, CultureInfo.InvariantCulture);

                var hours = Expression.Parse(value,
                                             2, " ");
                // A time, when present, needs hours, minutes and seconds; "10:00" alone fails on
                // the missing seconds.
                if (!String.IsNullOrEmpty(hours))
                {
                    var hh = Expression.Parse(hours, 1, ":");
                    var mm = Expression.Parse(hours, 2, ":");
                    var ss = Expression.Parse(hours, 3, ":");
                    var hour = int.Parse(hh, CultureInfo.InvariantCulture);
                    var minute = int.Parse(mm, CultureInfo.InvariantCulture);
                    var second = int.Parse(ss, CultureInfo.InvariantCulture);
                    time = DateAndTime.TimeSerial(hour, minute, second);
                }
                else
                {
                    time = DateTime.MinValue;
                }

                if (!(month == 0 || day == 0))
                {
                    // Two-digit years pivot at 30: "05.03.25" gives 2025, "05.03.85" gives 1985.
                    if (year < 100)
                    {
                        year += (year < 30 ? 2000 : 1900);
                    }
                    date = DateAndTime.DateSerial(year, month, day);
                    if (time != DateTime.MinValue)
                    {
                        date = date.AddHours(time.Hour);
                        date = date.AddMinutes(time.Minute);
                        date = date.AddSeconds(time.Second);
                    }
                    return date;
                }

                throw new ArgumentException(Properties.Resources.Argument_InvalidDateGerman, "value");
            }
            catch
            {
                throw new ArgumentException(Properties.Resources.Argument_InvalidDateGerman, "value");
            }
        }

        /// <summary>
        /// Umwandeln des deutschen Datums TT.MM.JJJJ in
        /// einen DateTime Wert.
        /// </summary>
        /// <param name="value">String im korrekten Format</param>
        /// <param name="result">DateTime Datum bei erfolgreicher Umwandlung</param>
        /// <returns><c>True</c> bei erfolgreicher Umwandlung.</returns>
        /// <example>
        /// Umwandeln eines Datums im 
        /// <code>
        /// var text = "01.01.2012";
        /// DateTime date;
        /// DateTimeHelper.TryGermanToDate(text, out date); // 01.01.2012 00:00:00
        /// </code>
        /// </example>
        public static bool TryGermanToDate(string value, out DateTime result)
        {
            var formatInfo = new CultureInfo("de-DE", false).DateTimeFormat;

            // Unlike GermanToDate there is no fallback to GermanToDateExt, so text that only that
            // path accepts gives false here.
            return (DateTime.TryParse(value, formatInfo, DateTimeStyles.None, out result));
        }

        /// <summary>
        /// Datum konvertieren in das JET-Datumsformat
        /// Format: #MM/TT/JJJJ hh:mm:ss [PM oder AM]#
        /// </summary>
        /// <param name="value">DateTime</param>
        /// <param name="withTime">Das angegeben DateTime soll mit Zeit sein.
        /// <c>True</c>: datum und Zeit werden miteinander umgewandelt. 
        /// <c>False</c>: nur das Datum wird konvertiert.</param>
        /// <returns>DateTime im JET-Format</returns>
        public static string DateToJet(DateTime value, bool withTime)
        {
            if (withTime == true)
            {
                // hh is the 12-hour clock paired with AM/PM, and the escaped slash stays literal.
                // Example: 03.02.2012 14:05:00 gives "#02/03/2012 02:05:00 PM#".
                return value.ToString(@"#MM\/dd\/yyyy hh:mm:ss tt#",
                    DateTimeFormatInfo.InvariantInfo);
            }
            else
            {
                return value.ToString(@"#MM\/dd\/yyyy#",
                    DateTimeFormatInfo.InvariantInfo);
            }
        }

        /// <summary>
        /// Uwandeln des JET-Datumformats #MM/TT/JJJJ# in
        /// einen DateTime Wert.
        /// </summary>
        /// <param name="value">String im korrekten Format</param>
        /// <returns>DateTime Datum</returns>
        /// <exception cref="ArgumentException">Wird ein falscher Wert übergeben
        /// so wird eine <see cref="ArgumentException"/> geworfen.</exception>
        public static DateTime JetToDate(string value)
        {
            // The lookbehind requires "#" before the month, but the match need not start the
            // string. A time part is accepted, yet the result holds only the date.
            const string pattern = @"(?<=#)(?<month>\d{2})/(?<day>\d{2})/(?<year>\d{4})(?:\s(?<hour>\d{2}):(?<minute>\d{2}):(?<second>\d{2})\s[AP]M){0,1}#";

            Regex reg = new Regex(pattern, RegexOptions.IgnoreCase);
            Match m = reg.Match(value);

            // Digits that match but form no date, such as month 13, make the constructor throw
            // ArgumentOutOfRangeException instead of the resource message.
            if (m.Success)
            {
                return new DateTime(Convert.ToInt32(m.Groups["year"].Value, CultureInfo.InvariantCulture),
                    Convert.ToInt32(m.Groups["month"].Value, CultureInfo.InvariantCulture),
                    Convert.ToInt32(m.Groups["day"].Value, CultureInfo.InvariantCulture));
            }

            throw new ArgumentException(Properties.Resources.Argument_InvalidDateJet, "value");
        }

        /// <summary>
        /// Datum in ADO.Net-Format umwandeln ({ts 'YYYY-MM-DD HH:MM:SS'})
        /// </summary>
        /// <param name="value">DateTime-Wert</param>
        /// <returns>DateTime im ADO.Net-Format</returns>
        public static string DateToAdo(DateTime value)
        {
            // This overload always writes the date-only form {d '...'}.
            return DateToAdo(value, false);
        }

        /// <summary>
        /// Datum in ADO.Net-Format umwandeln ({ts 'YYYY-MM-DD HH:MM:SS'})
        /// </summary>
        /// <param name="value">DateTime-Format</param>
        /// <param name="withTime">Das angegeben DateTime soll mit Zeit sein.
        /// <c>True</c>: datum und Zeit werden miteinander umgewandelt. 
        /// <c>False</c>: nur das Datum wird konvertiert.</param>
        /// <returns>DateTime im ADO.Net-Format</returns>
        public static string DateToAdo(DateTime value, bool withTime)
        {
            // Every value up to NullDate is written as 1899-12-30.
            if (value <= NullDate) value = NullDate;
            // Midnight is written as {d '2012-01-01'} even with withTime; any other time becomes
            // the 24-hour form {ts '2012-01-01 14:05:00'}.
            if (!withTime || (value.Hour == 0 && value.Minute == 0 && value.Second == 0))
            {
                return string.Concat("{d '", value.ToString("yyyy-MM-dd", DateTimeFormatInfo.InvariantInfo), "'}");
            }

            return string.Concat("{ts '", value.ToString("yyyy-MM-dd HH:mm:ss", DateTimeFormatInfo.InvariantInfo), "'}");
        }

        /// <summary>
        /// Datum im ADO-Format in einen DateTime-Wert umwandeln.
        /// </summary>
        /// <param name="value">DateTime im ADO.Net-Format</param>
        /// <returns>DateTime-Wert</returns>
        /// <exception cref="ArgumentException">Wird eine falscher Argumentwert übergeben
        /// wird eine ArgumentException geworfen</exception>
        /// <example>
        /// var text = "{d '2012-01-01'}";
        /// DateTime date = DateTimeHelper.AdoToDate(text); // 01.01.2012 00:00:00
        /// </example>
        public static DateTime AdoToDate(string value)
        {
            // Accepts {d '...'} and {ts '...'} case-insensitively; the time is dropped.
            const string pattern = @"(?<=\{(?:d|ts)\s\')(?<year>\d{4})-(?<month>\d{2})-(?<day>\d{2})(?:\s(?<hour>\d{2}):(?<minute>\d{2}):(?<second>\d{2})){0,1}(?:\'\})";

            Regex reg = new Regex(pattern, RegexOptions.IgnoreCase);
            Match m = reg.Match(value);

            if (m.Success)
            {
                return new DateTime(Convert.ToInt32(m.Groups["year"].Value, CultureInfo.InvariantCulture),
                    Convert.ToInt32(m.Groups["month"].Value, CultureInfo.InvariantCulture),
                    Convert.ToInt32(m.Groups["day"].Value, CultureInfo.InvariantCulture));
            }

            throw new ArgumentException(Properties.Resources.Argument_InvalidDateAdo, "value");
        }

        /// <summary>
        /// JET-Datum in ADO.Net-Datum konvertieren (Ohne Zeit)
        /// </summary>
        /// <param name="value">DateTime im JET-Format</param>
        /// <returns>DateTime im ADO-Format</returns>
        public static string JetToAdo(string value)
        {
            // Any time in the JET text is lost, so the result is always {d '...'}.
            return DateToAdo(JetToDate(value));
        }

        public static string AdoToSqlServer(string value)
        {
            return DateToSqlServer(AdoToDate(value));
        }

        public static string DateToSqlServer(DateTime value)
        {
            // Style 104 is SQL Server's German dd.mm.yyyy form, matching the literal built here;
            // the time is dropped. Example: 03.02.2012 gives CONVERT(DATETIME,'03.02.2012',104).
            return string.Format(CultureInfo.InvariantCulture, "CONVERT(DATETIME,'{0}',104)", value.ToString("dd.MM.yyyy", CultureInfo.InvariantCulture));
        }

        public static string DateToSqlServer(DateTime? value)
        {
            // A missing value becomes the unquoted SQL keyword.
            return value.HasValue ? DateToSqlServer(value.Value) : "Null";
        }

        public static string DateToSqlServer(object dateTimeValue)
        {
            // Strings are read with the invariant culture, so "02/03/2012" means 3 February.
            var date = Convert.ToDateTime(dateTimeValue, CultureInfo.InvariantCulture);
            return DateToSqlServer(date);
        }

        /// <summary>
        /// Counts interest days on a 30-day-month basis; the result is negative when dateTo
        /// precedes dateFrom.
        /// </summary>
        public static int CalulateZinstage(DateTime dateFrom, DateTime dateTo)
        {
            if (dateFrom.Day == 31) dateFrom = dateFrom.AddDays(-1);
            if (dateTo.Day == 31) dateTo = dateTo.AddDays(-1);

            if (dateFrom.Month != dateTo.Month || dateFrom.Year != dateTo.Year)
            {
                // Example: 15.01.2020 to 10.03.2020 gives months 2, so (10 - 15) + 2 * 30 = 55.
                int months = (dateTo.Year - dateFrom.Year) * 12 + (dateTo.Month - dateFrom.Month);
                return (dateTo.Day - dateFrom.Day) + (months * 30);
            }

            return dateTo.Day - dateFrom.Day;
        }
    }
}

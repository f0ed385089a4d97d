using System;

namespace Renlarex.Core.Tools
{
    /// <summary>
    /// Kalenderwoche nach DIN 1355 (ISO 8601): Die Woche beginnt am Montag, die erste Woche eines
    /// Jahres ist die Woche, die den ersten Donnerstag des Jahres enthält.
    /// </summary>
    public sealed class CalendarWeekDIN1355
    {
        private readonly DateTime _firstDayDate;

        private CalendarWeekDIN1355(DateTime firstDayDate)
        {
            _firstDayDate = firstDayDate;
        }

        /// <summary>
        /// Liefert die Kalenderwoche, in der das Datum liegt.
        /// </summary>
        public static CalendarWeekDIN1355 FromDate(DateTime date)
        {
            // Monday is day 0 of the week, Sunday day 6.
            int dayOfWeek = ((int)date.DayOfWeek + 6) % 7;
            return new CalendarWeekDIN1355(date.Date.AddDays(-dayOfWeek));
        }

        /// <summary>
        /// Der Montag der Kalenderwoche; er kann im Vorjahr liegen.
        /// </summary>
        public DateTime FirstDayDate
        {
            get { return _firstDayDate; }
        }
    }
}

using System.Collections.Generic;

namespace System
{
    public static class SystemExtensions
    {
        /// <summary>
        /// Verbindet ein Sequenz von Objekten auf Basis des
        /// <see cref="String.Join(string, System.Collections.Generic.IEnumerable{string})"/> Methode
        /// mit einem Komma als Parameter separator. 
        /// </summary>
        /// <typeparam name="T"></typeparam>
        /// <param name="values">Die Sequenz von Objekten, deren <see cref="Object.ToString"/> Methode verwendet
        /// wird, um die Liste an Zeichenketten, die verbunden werden sollen, abzuleiten.</param>
        /// <returns>Eine kommaseparierte Liste aller Elemente </returns>
        public static string ToCommaSeparated<T>(this IEnumerable<T> values)
        {
            // A null sequence yields an empty string instead of throwing; null elements inside the
            // sequence become empty entries, so { 1, null, 3 } gives "1,,3".
            if (values == null)
                return String.Empty;
            // No spaces are added and nothing is quoted, so values that contain commas cannot be
            // told apart after joining.
            return String.Join(",", values);
        }
    }
}

/*
 * Holds one stored comparison parameter: the user or group it applies to, an operator and up to
 * two values, identified by a numeric Id.
 */
using System.Globalization;

namespace Renlarex.OfficeLine.Security
{
    public class SecParameter
    {
        public int Id { get; set; }
        public string UserName { get; set; }
        public UserType UserType { get; set; }
        public ParameterOperator Operator { get; set; }
        public object Value1 { get; set; }
        public object Value2 { get; set; }

        /// <summary>
        /// Key/Identifier for index in key collection
        /// </summary>
        public string Key
        {
            // Id 42 becomes "42"; invariant culture keeps the key independent of the current
            // culture.
            get { return Id.ToString(CultureInfo.InvariantCulture); }
        }
    }
}

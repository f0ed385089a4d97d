using System;
using System.Globalization;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Implementation of a log file index based on a timestamp mechanism.
    /// </summary>
    public class LogFileCreationDateIndex : ILogFileIndex
    {
        /// <summary>
        /// Creates a numerical index based on timestamp index mecanism.
        /// </summary>
        /// <returns>timestamp number of the new log file</returns>
        public string Create()
        {
            DateTime now = DateTime.Now;

            // Gives HHmmss with zero padding, e.g. 09:05:03 gives "090503". Two calls in the same
            // second give the same index.
            return String.Format(CultureInfo.InvariantCulture, "{0,2:D2}{1,2:D2}{2,2:D2}",
                now.Hour, now.Minute, now.Second);
        }
    }
}

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Known information values in an query result output (tracelog -query).
    /// </summary>
    public class QueryResultValuesEnglish
    {
        /// <summary>
        /// Text: Running
        /// </summary>
        public const string Running = "Running";

        /// <summary>
        /// Text: Stopped
        /// </summary>
        public const string Stopped = "Stopped";

        /// <summary>
        /// Text: On
        /// </summary>
        public const string On = "On";

        /// <summary>
        /// Text: Off
        /// </summary>
        public const string Off = "Off";

        /// <summary>
        /// Text: File
        /// </summary>
        public const string File = "File";

        /// <summary>
        /// Text: Real Time
        /// </summary>
        public const string RealTime = "Real Time";
    }
}

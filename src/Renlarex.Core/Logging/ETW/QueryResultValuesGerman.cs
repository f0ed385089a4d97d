namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Known information values in an query result output (tracelog -query).
    /// </summary>
    public class QueryResultValuesGerman
    {
        /// <summary>
        /// Text: Wird ausgeführt
        /// </summary>
        public const string Running = "Wird ausgeführt";

        /// <summary>
        /// Text: Angehalten
        /// </summary>
        public const string Stopped = "Angehalten";

        /// <summary>
        /// Text: Ein
        /// </summary>
        public const string On = "Ein";

        /// <summary>
        /// Text: Aus
        /// </summary>
        public const string Off = "Aus";

        /// <summary>
        /// Text: Datei
        /// </summary>
        public const string File = "Datei";

        /// <summary>
        /// Text: Echtzeit
        /// </summary>
        public const string RealTime = "Echtzeit";
    }
}

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Known information keys in an query result output (tracelog -query).
    /// </summary>
    public class QueryResultKeysEnglish
    {
        // query output keys
        /// <summary>
        /// Text: Name
        /// </summary>
        public const string SessionName = "Name";

        /// <summary>
        /// Text: Status
        /// </summary>
        public const string State = "Status";

        /// <summary>
        /// Text: Root Path
        /// </summary>
        public const string OutputDir = "Root Path";

        /// <summary>
        /// Text: Segment
        /// </summary>
        public const string Segment = "Segment";

        /// <summary>
        /// Text: Schedules
        /// </summary>
        public const string Schedule = "Schedules";

        /// <summary>
        /// Text: Segment Max Size
        /// </summary>
        public const string MaxSizeSegment = "Segment Max Size";

        /// <summary>
        /// Text: Name
        /// </summary>
        public const string SessionName2 = "Name_1";

        /// <summary>
        /// Text: Type
        /// </summary>
        public const string SessionType = "Type";

        /// <summary>
        /// Text: Output Location
        /// </summary>
        public const string OutputPath = "Output Location";

        /// <summary>
        /// Text: Append
        /// </summary>
        public const string Append = "Append";

        /// <summary>
        /// Text: Circular
        /// </summary>
        public const string Circular = "Circular";

        /// <summary>
        /// Text: Overwrite
        /// </summary>
        public const string Overwrite = "Overwrite";

        /// <summary>
        /// Text: Buffer Size
        /// </summary>
        public const string BufferSize = "Buffer Size";

        /// <summary>
        /// Text: Buffers Lost
        /// </summary>
        public const string BuffersLost = "Buffers Lost";

        /// <summary>
        /// Text: Buffers Written
        /// </summary>
        public const string BuffersWritten = "Buffers Written";

        /// <summary>
        /// Text: Buffer Flush Timer
        /// </summary>
        public const string ClearBufferTimer = "Buffer Flush Timer";

        /// <summary>
        /// Text: Clock Type
        /// </summary>
        public const string TimerType = "Clock Type";

        /// <summary>
        /// Text: FileMode
        /// </summary>
        public const string Mode = "File Mode";

        /// <summary>
        /// Text: Name
        /// </summary>
        public const string ProviderName = "Name_2";

        /// <summary>
        /// Text: Provider Guid
        /// </summary>
        public const string ProviderGUID = "Provider Guid";

        // Level
        /// <summary>
        /// Text: Level
        /// </summary>
        public const string Level = "Level";

        // Keywords
        /// <summary>
        /// Text: KeywordsAll
        /// </summary>      
        public const string KeywordsAll = "KeywordsAll";

        /// <summary>
        /// Text: KeywordsAny
        /// </summary>      
        public const string KeywordsAny = "KeywordsAny";
        
        // properties
        /// <summary>
        /// Text: Properties
        /// </summary>
        public const string Properties = "Properties";
        
        // filte type
        /// <summary>
        /// Text: Filter Type
        /// </summary>
        public const string FilterType = "Filter Type";
    }
}

using System.Collections.Generic;
using System.IO;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Logman returns it's results as a string which then must be parsed. Windows 2003 version.
    /// </summary>
    internal class QueryResultParserWin2003 : IQueryResultParser
    {
        #region Constructor

        /// <summary>
        /// Initializes a new instance of the QueryResultParserWin2003 class.
        /// </summary>
        /// <param name="queryOutputStream">The query output stream.</param>
        public QueryResultParserWin2003(StreamReader queryOutputStream)
        {
            _logmanQueryResult = new Dictionary<string, string>();
            Parse(queryOutputStream);
            SetSessionData();
        }

        #endregion

        #region Fields

        private Dictionary<string, string> _logmanQueryResult;
        #endregion

        #region Properties

        /// <summary>
        /// Gets the name of the SageVision session. 
        /// </summary>
        /// <value>The name of the session.</value>
        public string SessionName
        {
            get { return _sessionName; }
        }

        private string _sessionName;

        /// <summary>
        /// Gets if this a file based session.
        /// </summary>
        /// <value>If this is a file based session.</value>
        public bool IsFileSession
        {
            get { return _isFileSession; }
        }

        private bool _isFileSession;

        /// <summary>
        /// Gets if this is a realtime session.
        /// </summary>
        /// <value>If this is a realtime session.</value>
        public bool IsRealtimeSession
        {
            get { return _isRealtimeSession; }
        }

        private bool _isRealtimeSession;

        /// <summary>
        /// Gets the logging mode to the log files.
        /// </summary>
        /// <value>The logging mode.</value>
        public FileLoggingMode LoggingMode { get; private set; }

        /// <summary>
        /// Gets the maximum log file size.
        /// </summary>
        /// <value>The max size.</value>
        public int MaxSize
        {
            get { return _maxSize; }
            set { _maxSize = value; }
        }
        private int _maxSize;

        /// <summary>
        /// Gets the session state.
        /// </summary>
        /// <value>The state of the session.</value>
        public StateMode SessionState { get; private set; }

        /// <summary>
        /// Gets the providers.
        /// </summary>
        /// <value>The providers.</value>
        public List<ProviderInfo> Providers { get; private set; }

        /// <summary>
        /// Gets the logging file output drirectory.
        /// </summary>
        /// <value>The working directory.</value>
        public string WorkingDirectory { get; private set; }

        #endregion

        #region Method

        /// <summary>
        /// This method does parse <c>logman</c> query results to a Hashtable located in this class that gets used throughout.
        /// </summary>
        /// <param name="queryOutputStream">The query output stream.</param>
        private void Parse(StreamReader queryOutputStream)
        {
            // We need to parse the entire output first so that we can easily collect
            // provider information 

            string logLine = queryOutputStream.ReadLine();
            while (logLine != null)
            {
                // This follows the same line rules as the Vista parser, but repeated keys are not
                // renamed.
                if (logLine.Length > 1 && logLine.Contains(":"))
                {
                    string[] logInfoTokens = logLine.Split(':');
                    string key = logInfoTokens[0];
                    string value = logInfoTokens[1].Trim();

                    // Need to reassemble the value for the log file output as it has it's own : in the path.
                    if (logInfoTokens.Length == 3)
                    {
                        value += ":" + logInfoTokens[2];
                    }

                    // Only the first occurrence of a key is kept, so the session's own
                    // "Name" line is not replaced by later provider lines.
                    if (!_logmanQueryResult.ContainsKey(key))
                    {
                        _logmanQueryResult.Add(key, value);
                    }
                }

                logLine = queryOutputStream.ReadLine();
            }
        }

        /// <summary>
        /// A method to obtain the data from the private dictioanry after that one was filled in <see cref="Parse"/> of the <c>logman</c> query result.
        /// </summary>
        private void SetSessionData()
        {
            if (_logmanQueryResult.TryGetValue("Name", out string sessionName))
            {
                _sessionName = sessionName;
            }

            if (_logmanQueryResult.TryGetValue("File Mode", out string fileMode))
            {
                // Any mode text without "Real Time" is treated as a file session; without a "File
                // Mode" line, both flags stay false.
                if (fileMode.Contains("Real Time"))
                {
                    _isFileSession = false;
                    _isRealtimeSession = true;
                }
                else
                {
                    _isFileSession = true;
                    _isRealtimeSession = false;
                }
            }
        }
        #endregion Method
    }
}

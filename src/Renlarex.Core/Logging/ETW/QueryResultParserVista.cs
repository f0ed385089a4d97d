using System;
using System.Collections.Generic;
using System.IO;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Logman returns it's results as a string which then must be parsed. Vista version.
    /// </summary>
    internal class QueryResultParserVista : IQueryResultParser
    {
        #region Members

        /// <summary>
        /// Dictionary of the <c>logman</c> query results
        /// </summary>
        private readonly Dictionary<string, string> _logmanQueryResult;

        /// <summary>
        /// The provider list with the current query results.
        /// </summary>
        private readonly List<ProviderInfo> _providerList;

        /// <summary>
        /// Is this a file based session.
        /// </summary>
        private bool _isFileSession;

        /// <summary>
        /// Is this a realtime session.
        /// </summary>
        private bool _isRealtimeSession;

        /// <summary>
        /// What is the logging mode to the log files.
        /// </summary>
        private FileLoggingMode _loggingMode;

        /// <summary>
        /// The maximum log file size.
        /// </summary>
        private int _maxSize;

        /// <summary>
        /// The name of the SageVision session. 
        /// </summary>
        private string _sessionName;

        /// <summary>
        /// The SageVision session state-
        /// </summary>
        private StateMode _sessionState;

        /// <summary>
        /// The logging file output drirectory.
        /// </summary>
        private string _workingDirectory;

        #endregion Members

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="QueryResultParserVista"/> class.
        /// </summary>
        /// <param name="queryOutputStream">The query output stream.</param>
        public QueryResultParserVista(StreamReader queryOutputStream)
        {
            // The dictionary and list must exist before Parse and FindSessionData run, since both
            // write into them during construction.
            _logmanQueryResult = new Dictionary<string, string>();
            _providerList = new List<ProviderInfo>();
            Providers = _providerList;

            // Parsing must finish before any lookup, because provider keys only become unique
            // ("Name", "Name_1", "Name_2") once every line has been read.
            Parse(queryOutputStream);
            FindSessionData();
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Gets the name of the SageVision session. 
        /// </summary>
        /// <value>The name of the session.</value>
        public string SessionName
        {
            get { return _sessionName; }
        }

        /// <summary>
        /// Gets if this a file based session.
        /// </summary>
        /// <value>If this is a file based session.</value>
        public bool IsFileSession
        {
            get { return _isFileSession; }
        }

        /// <summary>
        /// Gets if this is a realtime session.
        /// </summary>
        /// <value>If this is a realtime session.</value>
        public bool IsRealtimeSession
        {
            get { return _isRealtimeSession; }
        }

        /// <summary>
        /// Gets the logging mode to the log files.
        /// </summary>
        /// <value>The logging mode.</value>
        public FileLoggingMode LoggingMode
        {
            get { return _loggingMode; }
        }

        /// <summary>
        /// Gets the maximum log file size.
        /// </summary>
        /// <value>The max size.</value>
        public int MaxSize
        {
            get { return _maxSize; }
        }

        /// <summary>
        /// Gets the session state.
        /// </summary>
        /// <value>The state of the session.</value>
        public StateMode SessionState
        {
            get { return _sessionState; }
        }

        /// <summary>
        /// Gets the logging file output drirectory.
        /// </summary>
        /// <value>The working directory.</value>
        public string WorkingDirectory
        {
            get { return _workingDirectory; }
        }

        /// <summary>
        /// Gets the providers.
        /// </summary>
        /// <value>The providers.</value>
        public List<ProviderInfo> Providers { get; private set; }

        #endregion Properties

        #region Methods

        /// <summary>
        /// Parse the current query output for all the available data.
        /// </summary>
        /// <param name="queryOutputStream">The query output stream.</param>
        private void Parse(StreamReader queryOutputStream)
        {
            // We need to parse the entire output first so that we can easily collect
            // provider information 

            string logLine = queryOutputStream.ReadLine();
            while (logLine != null)
            {
                // Lines of one character or without a colon are skipped, so blank lines and
                // headings never reach the dictionary.
                if (logLine.Length > 1 && logLine.Contains(":"))
                {
                    // Splitting on every colon turns "Output Location: C:\logs\a.etl" into three
                    // tokens; only the first two are trimmed.
                    string[] logInfoTokens = logLine.Split(':');
                    string key = logInfoTokens[0];
                    string value = logInfoTokens[1].Trim();

                    // Need to reassemble the value for the log file output as it has it's own : in the path.
                    if (logInfoTokens.Length == 3)
                    {
                        // Only a single extra colon is rejoined; with four or more tokens,
                        // everything after the third token is dropped.
                        value += ":" + logInfoTokens[2];
                    }

                    // The suffix counter restarts for each line, so the loop below always probes
                    // from "_1" upward.
                    int occurenceNumber = 0;

                    // New provider detection begins, keep the keys unique in the Dictionary.
                    if (_logmanQueryResult.ContainsKey(key))
                    {
                        // A repeated key gets the first free numbered suffix: the second "Name"
                        // becomes "Name_1", the third "Name_2".
                        string tempKeyName = key + "_{0}";
                        string formattedKeyName;
                        do
                        {
                            occurenceNumber++;
                            formattedKeyName = string.Format(tempKeyName, occurenceNumber);
                        }
                        while (_logmanQueryResult.ContainsKey(formattedKeyName));

                        key = formattedKeyName;
                    }



                    // Add cannot throw on a duplicate here, because the loop above has already
                    // chosen an unused key.
                    _logmanQueryResult.Add(key, value);
                }

                logLine = queryOutputStream.ReadLine();
            }
        }

        /// <summary>
        /// A method to obtain the data from the private dictioanry after that one was filled in <see cref="Parse(StreamReader)"/> of the <c>logman</c> query result.
        /// </summary>
        private void FindSessionData()
        {
            // These lookups depend only on the filled dictionary, not on one another, so their
            // order does not change the result.
            GetSessionName();
            GetSessionType();
            GetMaxFileSize();
            GetLoggingMode();
            GetSessionState();
            GetProvider();
            GetWorkingDirectory();
        }

        /// <summary>
        /// Gets the provider.
        /// </summary>
        private void GetProvider()
        {
            // Exactly one ProviderInfo is always added, even when the output listed no provider,
            // in which case its fields keep their defaults.
            var provider = new ProviderInfo();

            string providerId;
            if (_logmanQueryResult.TryGetValue("Anbieter GUID", out providerId) ||       // For German Version
                _logmanQueryResult.TryGetValue("Provider Guid", out providerId))         // For rest of the world version
            {
                provider.Id = providerId;
            }

            string providerName;
            // "Name_2" is the third "Name" line in the output, which this lookup takes as the
            // provider name.
            if (_logmanQueryResult.TryGetValue("Name_2", out providerName) ||            // For German Version
                _logmanQueryResult.TryGetValue("Name_2", out providerName))              // For rest of the world version
            {
                provider.Name = providerName;
            }

            string providerLevel;
            if (_logmanQueryResult.TryGetValue("Level", out providerLevel) ||            // For German Version
                _logmanQueryResult.TryGetValue("Name_2", out providerName))              // For rest of the world version
            {
                provider.Level = providerLevel;
            }

            _providerList.Add(provider);
        }

        /// <summary>
        /// Gets the name of the session in the query result dictionary and set it to a class member.
        /// </summary>
        private void GetSessionName()
        {
            // Without a "Name" line the session name stays null.
            if (_logmanQueryResult.TryGetValue("Name", out string sessionName))
            {
                _sessionName = sessionName;
            }
        }

        /// <summary>
        /// Gets the type of the session as stored in the query result dictionary and set it to a class member.
        /// </summary>
        private void GetSessionType()
        {
            // The type flags stay false when neither mode key is present.
            if (_logmanQueryResult.TryGetValue("Dateimodus", out string type) ||        // For German Version
                _logmanQueryResult.TryGetValue("File Mode", out type))                  // For rest of the world version
            {
                // A mode text can contain both words, in which case the session is both file based
                // and realtime.
                if (type.Contains("Datei") ||            // For German Version
                    type.Contains("File"))               // For rest of the world version
                {
                    _isFileSession = true;
                }

                if (type.Contains("Echtzeit") ||        // For German Version
                    type.Contains("Real Time"))         // For rest of the world version
                {
                    _isRealtimeSession = true;
                }
            }
        }

        /// <summary>
        /// Gets the maximum size of the file as stored in the query result dictionary and set it to a class member.
        /// </summary>
        private void GetMaxFileSize()
        {
            // Without a segment size key the max size stays 0. The first
            // space-separated token must be an integer, or Convert.ToInt32 throws and construction
            // fails.
            if (_logmanQueryResult.TryGetValue("Max. Größe des Segments", out string fileSize) ||   // For German Version
                _logmanQueryResult.TryGetValue("Segment Max Size", out fileSize))                   // For rest of the world version
            {
                string[] sizeTokens = fileSize.Split(' ');
                _maxSize = Convert.ToInt32(sizeTokens[0]);
            }
        }

        /// <summary>
        /// Gets the state of the session as stored in the query result dictionary and set it to a class member.
        /// </summary>
        private void GetSessionState()
        {
            if (_logmanQueryResult.TryGetValue("Status", out string state) ||           // For German Version
                _logmanQueryResult.TryGetValue("Status", out state))                    // For rest of the world version
            {
                // Any status other than running, including an unknown language, maps to Stopped.
                if (state.Contains("Wird ausgeführt") ||            // For German Version
                    state.Contains("Running"))                      // For rest of the world version
                {
                    _sessionState = StateMode.Running;
                }
                else
                {
                    _sessionState = StateMode.Stopped;
                }
            }
        }

        /// <summary>
        /// Gets the log file mode as stored in the query result dictionary and store it in a class member.
        /// </summary>
        private void GetLoggingMode()
        {
            // The checks run in order, so a later matching mode overwrites an earlier one:
            // Overwrite beats Circular, and Circular beats Append.
            if (IsAppendState())
            {
                _loggingMode = FileLoggingMode.Append;
            }

            if (IsCircularState())
            {
                _loggingMode = FileLoggingMode.Circular;
            }

            if (IsOverwriteState())
            {
                _loggingMode = FileLoggingMode.Sequential;
            }

            // NewFile is the fallback when none of the three flags reads "Ein" or "On".
            if (IsNewFileState())
            {
                _loggingMode = FileLoggingMode.NewFile;
            }
        }

        /// <summary>
        /// Gets the session working directory as stored in the query result dictionary and store it in a class member.
        /// </summary>
        private void GetWorkingDirectory()
        {
            if (_logmanQueryResult.TryGetValue("Ausgabespeicherort", out string outPutLocation) ||           // For German Version
                _logmanQueryResult.TryGetValue("Output Location", out outPutLocation))                       // For rest of the world version
            {
                // Only the directory part of the output path is kept, e.g. "C:\logs\a.etl" gives
                // "C:\logs".
                _workingDirectory = Path.GetDirectoryName(outPutLocation);
            }
        }

        /// <summary>
        /// This method does figure out if the file logging should be in append mode from the query result dictionary.
        /// </summary>
        /// <returns>True if the log file mode is set to append logging.</returns>
        private bool IsAppendState()
        {
            if ((_logmanQueryResult.TryGetValue("Anhängen", out string append)
                || 	_logmanQueryResult.TryGetValue("Append", out append))
                && (append.Contains("Ein") || append.Contains("On"))) // In this format German should be EIN and English On
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// This method does figure out if the file logging should be in circular mode from the query result dictionary.
        /// </summary>
        /// <returns>True if the log file mode is set to circular logging.</returns>
        private bool IsCircularState()
        {
            if ((_logmanQueryResult.TryGetValue("Zirkulär", out string circular) ||          // For German Version
                _logmanQueryResult.TryGetValue("Circular", out circular))                      // For rest of the world version
                && (circular.Contains("Ein") || circular.Contains("On")))                    // In this format German should be EIN and English On
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// This method does figure out if the file logging should be in overwrite mode from the query result dictionary.
        /// </summary>
        /// <returns>True if the log file mode is set to sequential logging.</returns>
        private bool IsOverwriteState()
        {
            if ((_logmanQueryResult.TryGetValue("Überschreiben", out string overWrite) || // For German Version
                 _logmanQueryResult.TryGetValue("Overwrite", out overWrite))              // For rest of the world version
                && (overWrite.Contains("Ein") || overWrite.Contains("On")))               // In this format German should be EIN and English On
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// This method does figure out if the file logging should be in new file mode from the query result dictionary.
        /// </summary>
        /// <returns>True if the log file mode is set to new file logging.</returns>
        private bool IsNewFileState()
        {
            // Each check is evaluated again here, so every flag lookup runs twice per parse.
            return !IsAppendState() && !IsCircularState() && !IsOverwriteState();
        }
        #endregion Methods
    }
}

/*
 * Describes a trace session: its providers, capture mode, state, whether it logs to a file or in
 * real time, and where and under which name the log file is written. File locations are derived
 * lazily. WorkingDirectory falls back to ApplicationDirectory and creates the directory when read.
 * LogFileName is built on first read from the session name, the current date and a count of the
 * .etl files already in that directory. Static helpers create sessions with fixed names and build
 * one from command-line query output through QueryResultParserVista.
 */
using System;
using System.Collections.Generic;
using System.Diagnostics.Tracing;
using System.IO;
using System.Linq;

namespace Renlarex.Core.Logging.ETW
{
	public class Session : ISession
	{
		public Session()
        {
        }

		public Session(IProvider provider, ActionMode mode, string name)
		{
			// A null provider and a null or empty name both throw ArgumentNullException.
			if (provider == null || string.IsNullOrEmpty(name))
			{
				throw new ArgumentNullException("provider");
			}

			// Providers creates its backing list on first access, so Add works on a fresh session.
			Providers.Add(provider);
			Mode = mode;
			Name = name;
		}

		public Session(List<IProvider> providers, ActionMode mode, string name)
		{
			if (providers == null || string.IsNullOrEmpty(name))
			{
				throw new ArgumentNullException("provider");
			}

			// The caller's list reference is stored as given, so later changes to that list show
			// in the session.
			Providers = providers;
			Mode = mode;
			Name = name;
		}


		#region File Logging

		private string _workingDirectory;
		private string _applicationDirectory;
		public string ApplicationDirectory
		{
			get
			{
				return _applicationDirectory;
			}
			set
			{
				_applicationDirectory = value;
				// Setting the application directory may fill in an empty working directory and
				// create it on disk.
				ValidateWorkingDirectory();
			}
		}

		public string WorkingDirectory
		{
			get
			{
				// Reading this property creates the directory if it is missing.
				ValidateWorkingDirectory();
				return _workingDirectory;
			}
			set
			{
				_workingDirectory = value;
			}
		}

		public string FilePath
		{
			get
			{
			    // Reading this may trigger BuildLogFileName, which scans the working directory.
			    return !string.IsNullOrEmpty(LogFileName) ? Path.Combine(WorkingDirectory, LogFileName) : null;
			}
		}

		public FileLoggingMode FileLoggingMode { get; set; }
		public int MaxSize { get; set; }

		public string MaxFileSize
		{
			get
			{
				// Display text only: MaxSize 64 gives "64 MB". The setter expects a bare number in
				// text form, such as "64".
				return MaxSize + " MB";
			}
			set
			{
				MaxSize = Convert.ToInt32(value);
			}
		}

		/// <summary>
		/// The "%d" passes through string.Format unchanged, and month and day are unpadded. With
		/// index 4, the name ends in "_s4_%d.etl" here and in "_s4.etl" for the other template.
		/// </summary>
		private const string LogNewFileTemplate = "{0}_{1}-{2}-{3}_s{4}_%d.etl";
		private const string LogFileTemplate = "{0}_{1}-{2}-{3}_s{4}.etl";

		private string _logFileName;
		public string LogFileName
		{
			get
			{
				// Built once and then cached, so the index and date are fixed at the first read.
				if (string.IsNullOrEmpty(_logFileName))
				{
					BuildLogFileName();
				}

				return _logFileName;
			}
			private set
			{
				_logFileName = value;
			}
		}

		private bool _fileLogging;
		public bool FileLogging
		{
			get
			{
				return _fileLogging;
			}
			set
			{
				_fileLogging = value;
			}
		}

		public StateMode State { get; set; }

		public ActionMode Mode { get; set; }

        private List<IProvider> _providers;
		public List<IProvider> Providers
		{
			get
			{
                if (_providers == null)
                {
                    _providers = new List<IProvider>();
                }

                return _providers;
			}
			set
            {
                _providers = value;
			}
        }

		public bool Realtime { get; set; }

		private void BuildLogFileName()
		{
			// The index is one more than the number of .etl files already present; two existing
			// files give "s3".
			var logFileIndex = CreateNewLogFileIndex();

			var now = DateTime.Now;

			if (FileLoggingMode == FileLoggingMode.NewFile)
			{
				_logFileName = string.Format(LogNewFileTemplate, Name, now.Year, now.Month, now.Day, logFileIndex);
			}
			else
			{
				_logFileName = string.Format(LogFileTemplate, Name, now.Year, now.Month, now.Day, logFileIndex);
			}
		}

		private int CreateNewLogFileIndex()
		{
			ValidateWorkingDirectory();

		    // Requires ApplicationDirectory or WorkingDirectory to be set, since EnumerateFiles
		    // rejects a null or empty path. Lower-casing the names makes ".ETL" files count too.
		    return
				Directory.EnumerateFiles(_workingDirectory)
					.Where(file => file.ToLower().EndsWith(".etl"))
                    .Count() + 1;
        }

		private void ValidateWorkingDirectory()
		{
            if (string.IsNullOrEmpty(_workingDirectory))
            {
				// An explicit working directory wins, and the application directory is only a
				// fallback.
				_workingDirectory = _applicationDirectory;
            }

		    if (!string.IsNullOrEmpty(_workingDirectory))
		    {
		        var directory = new DirectoryInfo(_workingDirectory);

		        if (!directory.Exists)
		        {
		            // Create also makes any missing parent directories.
		            directory.Create();
		        }
		    }
		}

		#endregion

		#region Objects creation methods

		/// <summary>
		/// Create a new session with the real-time session name
		/// </summary>
		/// <param name="providers">The providers</param>
		/// <param name="mode">the Capture mode</param>
		/// <returns>A new session</returns>
		public static Session NewSession(List<IProvider> providers, ActionMode mode)
		{
			return new Session(providers, mode, RealTimeSessionName);
		}

		/// <summary>
		/// Create a new session with the real-time session name
		/// </summary>
		/// <param name="provider">The provider</param>
		/// <param name="mode">the Capture mode</param>
		/// <returns>A new session</returns>
		public static Session NewSession(Provider provider, ActionMode mode)
		{
			return new Session(provider, mode, RealTimeSessionName);
		}

		#region outputToSession

		/// <summary>
		/// Out put from the EventSessionCmd to Session object
		/// </summary>
		/// <param name="cmdOutput"></param>
		/// <returns></returns>
		public static Session CmdLineOutputToSession(StreamReader cmdOutput)
		{
			var session = new Session();
			// The parser reads the whole session description from the command output. Each
			// ProviderInfo then becomes a Provider, which parses its GUID and level name.
			IQueryResultParser queryResultParser = new QueryResultParserVista(cmdOutput);

			// Name's setter appends to the current value, and on a new session that value is null,
			// so this simply sets it.
			session.Name = queryResultParser.SessionName;
			session.FileLogging = queryResultParser.IsFileSession;
			session.Realtime = queryResultParser.IsRealtimeSession;
			session.MaxSize = queryResultParser.MaxSize;
			session.FileLoggingMode = queryResultParser.LoggingMode;
			session.State = queryResultParser.SessionState;
			session.WorkingDirectory = queryResultParser.WorkingDirectory;
			session.Providers = queryResultParser.Providers.Select(providerInfo => new Provider(providerInfo)).Cast<IProvider>().ToList();
			return session;
		}

		#endregion

		#endregion

		#region File session api

		public static string CreateSageFileSessionName(string sessionID)
		{
			return FileSessionNamePrefix + "_" + sessionID;
		}

		public static bool IsSageFileSession(string sessionName)
		{
			if (sessionName.StartsWith(FileSessionNamePrefix))
			{
				return false;
			}
			return true;
		}

		private const string RealTimeSessionName = "SageTLM_Session";
		private const string FileSessionNamePrefix = "SageFile_Session";

		#endregion

        private string _name;
        public string Name
        {
            get
            {
                return _name;
            }
			set
            {
                // Null clears the name, and any other value is appended to the current one, so
                // setting "A" and then "B" reads back "AB".
                if (value == null)
				{
					_name = null;
					return;
				}
				
				_name += value;
            }
        }
    }
}

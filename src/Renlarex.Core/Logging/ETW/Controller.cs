using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.Globalization;
using System.IO;
using System.Text;

namespace Renlarex.Core.Logging.ETW
{
    public static class Controller
    {
        #region Constants

        private const string ArgumentMinMaxBuffers = " -nb {0} {1} ";   // Min. and Max. number of buffers to use
        private const string ArgumentStart = "start ";
        private const string ArgumentUpdate = "update ";
        private const string ArgumentStop = "stop ";
        private const string ArgumentQueryTraces = "query -ets";
        private const string ArgumentRealTime = "-rt ";
        private const string ArgumentProviderFilter = " {0} ";
        private const string ArgumentProviders = "-pf \"{0}\" ";
        private const string ArgumentMaxLogSize = "-max {0} ";
        private const string ArgumentQueryTrace = "query {0} -ets";
        private const string ArgumentProvider = "{0} ";
        private const string ArgumentFileMode = "-f {0} ";
        private const string ArgumentBaseSession = "{0} {1} -ets ";
        private const string ArgumentFileName = "-o {0} ";
        private const string ArgumentStopSession = "stop {0} -ets ";

        #endregion

        #region Methods

        /// <summary>
        /// Searches the string given for known keywords that indicate an error.
        /// </summary>
        /// <param name="result">The string in which to search.</param>
        /// <returns>True if an error keyword was found.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static bool ResultContainsErrors(string result)
        {
            // Null or empty output counts as no error.
            if (String.IsNullOrEmpty(result))
            {
                return false;
            }

            // This is a plain substring match on the English and German words, so any output
            // containing "Error" is reported as a failure.
            return result.Contains("Error") || result.Contains("Fehler");
        }

        /// <summary>
        /// Determines if a session is currently active in the ETW subsystem.
        /// </summary>
        /// <param name="sessionName">Name of the session.</param>
        /// <returns>True if the session is currently listed.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static bool IsSessionActive(string sessionName)
        {
            // Names are compared exactly, with case sensitivity.
            return GetActiveTraceSessions().Find(s => s == sessionName) != null;
        }

        /// <summary>
        /// Gets the names of all currently active trace sessions.
        /// </summary>
        /// <returns>A list of strings containing the names of the sessions.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static List<string> GetActiveTraceSessions()
        {
            StreamReader logmanToolResult = RunLogman(ArgumentQueryTraces);

            // Output is split on "\n" alone, so each line can keep a trailing "\r".
            string[] sessions = logmanToolResult.ReadToEnd().Split(new [] { "\n" }, StringSplitOptions.RemoveEmptyEntries);
            var ret = new List<string>();

            // The first two lines are headers and the last line is a footer, so all three are
            // skipped.
            for (int i = 2; i < sessions.Length-1; ++i)
            {
                string s = sessions[i];
                int nameEncLength = s.IndexOf(' ');

                if (nameEncLength != -1)
                {
                    // The name is everything before the first space, so session names containing
                    // spaces are cut short.
                    ret.Add(s.Substring(0, nameEncLength));
                }
            }

            return ret;
        }

        /// <summary>
        /// Finds all Sage sessions that are currently running in the system.
        /// </summary>
        /// <returns>A list of sessions or null if no session exists.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static List<Session> QuerySageTraceSessions()
        {
            StreamReader logmanToolResult = RunLogman(ArgumentQueryTraces);

            string[] sessions = logmanToolResult.ReadToEnd().Split(new [] { "\n" }, StringSplitOptions.RemoveEmptyEntries);
            List<Session> ret = null;
            byte skip = 0;

            foreach(string s in sessions)
            {
                if(skip < 2)
                {
                    // The list is created while the headers are read, so null is returned only
                    // when the output has no lines at all. The capacity is never negative.
                    ret = ret ?? new List<Session>(Math.Max(0, sessions.Length - 2));
                    skip++;
                }
                else
                {
                    int pos = s.IndexOf(" ");

                    // A space at position 3 or later means the line starts with a name at least
                    // three characters long.
                    if(pos >= 3)
                    {
                        string name = s.Substring(0, pos);

                        // Sessions whose names pass IsSageFileSession are skipped, and all the
                        // other sessions are queried one by one.
                        if (!Session.IsSageFileSession(name))
                        {
                            ret.Add(QuerySageTraceSession(name));
                        }
                    }
                }
            }
            return ret;
        }

        /// <summary>
        /// Finds all information on a trace session as specified by the instance name.
        /// </summary>
        /// <param name="sessionName"> The session's name.</param>
        /// <returns>A trace session object or null if the session does not exist.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static Session QuerySageTraceSession(string sessionName)
        {
            return Session.CmdLineOutputToSession(RunLogman(String.Format(ArgumentQueryTrace, QuoteArgument(sessionName))));
        }

        /// <summary>
        /// Disable a Sage session by its session name.
        /// </summary>
        /// <param name="sessionName"> Name of the session.</param>
        /// <returns> Stream reader.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static string DisableSession(string sessionName)
        {
            return RunLogman(ArgumentSessionDisable(sessionName)).ReadToEnd();
        }

        /// <summary>
        /// Updates the enables providers of a running Session.
        /// </summary>
        /// <param name="updateSession">The session to update</param>
        /// <returns>The result of the session update.</returns>
        public static string UpdateProviderLevel(Session updateSession)
        {
            if (updateSession == null)
            {
                return null;
            }
            
            
            // The session's own working directory is used for logman, not the application base
            // directory.
            return RunLogman(ArgumentComposerUpdateLevel(updateSession), updateSession.WorkingDirectory).ReadToEnd();
        }

        /// <summary>
        /// Converts a session object into the proper arguments for the <c>logman</c> command line tool.
        /// </summary>
        /// <param name="updateSession">The session object that needs to be composed into an argument.</param>
        /// <returns>A string representing the updated arguments for the <c>logman.exe</c> process.</returns>
        private static string ArgumentComposerUpdateLevel(Session updateSession)
        {
            if (updateSession == null)
            {
                throw new ArgumentNullException();
            }

            var sb = new StringBuilder(256);

            sb.AppendFormat(ArgumentBaseSession, ModeToCommandLine(updateSession.Mode), QuoteArgument(updateSession.Name));

            // When the level is being kept, no -pf provider file is passed, so logman leaves the
            // enabled providers unchanged.
            if (!_keepLoggingLevel)
            {
                sb.Append(ComposeProviders(updateSession.Providers));
            }

            return sb.ToString();
        }

        /// <summary>
        /// Creates the composite part of a command line string that disables a session.
        /// </summary>
        /// <param name="sessionName"> The sessionName to disable.</param>
        /// <returns> The command line arguments.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        private static string ArgumentSessionDisable(string sessionName)
        {
            return String.Format(ArgumentStopSession, QuoteArgument(sessionName));
        }

        /// <summary>
        /// Executes a <c>logman</c> command based on the <see cref="Session"/> provided and the level.
        /// </summary>
        /// <param name="session">The session to execute.</param>
        /// <param name="keepLevel"> Keep the current logging level, if so logging output will not change the actually.</param>
        /// <returns>The textual result of running logman.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static string Execute(Session session, bool keepLevel)
        {
            // This is a static flag shared across calls, so concurrent Execute calls can see each
            // other's value. It is reset to false after the call, but not if Execute throws.
            _keepLoggingLevel = keepLevel;
            string result = Execute(session);
            _keepLoggingLevel = false;

            return result;
        }

        /// <summary>
        /// Executes a <c>logman</c> command based on the <see cref="Session"/> provided.
        /// </summary>
        /// <param name="session">The session to execute.</param>
        /// <returns>The textual result of running logman.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        public static string Execute(Session session)
        {
            if (session == null)
            {
                return null;
            }

            return RunLogman(ArgumentComposer(session), session.WorkingDirectory).ReadToEnd();
        }

        /// <summary>
        /// Converts a session object into the proper arguments for the <c>logman</c> command line tool.
        /// </summary>
        /// <param name="session">The session object that needs to be composed into an argument.</param>
        /// <returns>A string representing the command line for the <c>logman.exe</c> process.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        private static string ArgumentComposer(Session session)
        {
            if (session == null)
            {
                throw new ArgumentNullException();
            }

            // Stop is handled before ModeToCommandLine, so the stop arguments never include
            // provider or file options.
            if (session.Mode == ActionMode.Stop)
            {
                return ArgumentSessionDisable(session.Name);
            }

            var sb = new StringBuilder(256);

            sb.AppendFormat(ArgumentBaseSession, ModeToCommandLine(session.Mode), QuoteArgument(session.Name));

            if (!_keepLoggingLevel)
            {
                sb.Append(ComposeProviders(session.Providers));
            }



            if (session.FileLogging)
            {
                sb.AppendFormat(ArgumentFileName, QuoteArgument(session.LogFileName));
                // -max is written even when MaxSize is 0, but the -f and -mode options are added
                // only for positive sizes.
                sb.AppendFormat(ArgumentMaxLogSize, session.MaxSize);

                if (session.MaxSize > 0)
                {
                    switch (session.FileLoggingMode)
                    {
                        case FileLoggingMode.Append:
                            sb.AppendFormat(ArgumentFileMode, "bin");
                            // The extra -mode option is left out for updates and also whenever
                            // abVista returns false.
                            if (session.Mode == ActionMode.Edit || !SystemUtilities.OSInfos.abVista())
                            {
                                // On Vista "logman" will fail when there's a "-mode Append" specified in combination with updates.
                                // It's kind of a bug, so that we left it out, on Vista logs that should be appended to will be created with
                                // an incremental number attached to them instead.
                                break;
                            }
                            sb.Append(" -mode append ");
                            break;
                        case FileLoggingMode.Circular:
                            sb.AppendFormat(ArgumentFileMode, "bincirc");
                            break;
                        case FileLoggingMode.NewFile:
                            sb.AppendFormat(ArgumentFileMode, "bin");
                            if (session.Mode == ActionMode.Edit || !SystemUtilities.OSInfos.abVista())
                            {
                                // On Vista "logman" will fail when there's a "-mode newfile" specified in combination with updates.
                                // It's kind of a bug, so that we left it out, on Vista logs that should be appended to will be created with
                                // an incremental number attached to them instead.
                                break;
                            }
                            sb.Append(" -mode newfile ");
                            break;
                        default:
                            sb.AppendFormat(ArgumentFileMode, "bin");
                            break;
                    }
                }
            }

            if (session.Realtime)
            {
                sb.Append(ArgumentRealTime);
            }
            // Every start or update asks for a minimum of 20 and a maximum of 200 buffers.
            sb.AppendFormat(ArgumentMinMaxBuffers, 20, 200);

            return sb.ToString();
        }

        /// <summary>
        /// Creates the formatted part of a command line string that specifies all the GUIDs to log against.
        /// </summary>
        /// <param name="providers">The providers.</param>
        /// <returns>Command line string with GUIDs.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        private static string ComposeProviders(IEnumerable<IProvider> providers)
        {
            var sb = new StringBuilder();
            bool first = true;

            foreach (IProvider p in providers)
            {
                if (!first)
                {
                    // Each provider goes on its own line of the file that -pf reads.
                    sb.Append(Environment.NewLine);
                }

                // The format of each line is "{guid} keywords level", e.g. "{1234...} 0 4" when no
                // keywords are set.
                sb.AppendFormat(ArgumentProvider, "{" + p.Id + "}");

                if (!String.IsNullOrEmpty(p.Keywords))
                {
                    sb.AppendFormat(ArgumentProviderFilter, p.Keywords);
                }
                else
                {
                    sb.AppendFormat(ArgumentProviderFilter, 0);
                }

                sb.Append(((int)p.Level).ToString(CultureInfo.InvariantCulture));

                first = false;
            }

            // A new temporary file is written for every call, and nothing here deletes it.
            string outPath = Path.Combine(Path.GetTempPath(), "ProviderConfig_" + Guid.NewGuid().ToString() + ".txt");
            File.WriteAllText(outPath, sb.ToString());

            return String.Format(ArgumentProviders, outPath);
        }

        /// <summary>
        /// Wraps a value in quotes so that it is passed to <c>logman</c> as a single argument.
        /// </summary>
        /// <param name="value">The value to quote.</param>
        /// <returns>The quoted value without embedded quotes.</returns>
        private static string QuoteArgument(string value)
        {
            // Embedded quotes are removed rather than escaped, so a value can never close the
            // quotes early; null becomes "\"\"".
            return "\"" + (value ?? String.Empty).Replace("\"", String.Empty) + "\"";
        }

        /// <summary>
        /// Converts commands to the <c>logman</c> command line tool.
        /// </summary>
        /// <param name="mode">The mode of action the session should do.</param>
        /// <returns>The string referencing the form to add the action ot the session.</returns>
        /// <exception cref="ArgumentNullException"/>
        private static string ModeToCommandLine(ActionMode mode)
        {
            switch (mode)
            {
                case ActionMode.Start:
                    return ArgumentStart;
                case ActionMode.Edit:
                    return ArgumentUpdate;
                case ActionMode.Stop:
                    return ArgumentStop;
                case ActionMode.Close:
                default:
                    // Close, and any value not listed above, throws, so callers must map Close
                    // before composing arguments.
                    throw new ArgumentNullException();
            }
        }

        /// <summary>
        /// Converts commands to the logging file extension.
        /// </summary>
        /// <param name="format">The <see cref="LoggingFileFormat"/> to convert into the final logging file format extension.</param>
        /// <returns>The string representing the logging file format new extension.</returns>
        private static string LoggingFormatToFileType(LoggingFileFormat format)
        {
            switch (format)
            {
                case LoggingFileFormat.Csv:
                    return ".csv";
                case LoggingFileFormat.Tsv:
                    return ".tsv";
                default:
                    return ".etl";
            }
        }

        /// <summary>
        /// Converts commands to the <c>logman</c> command line tool.
        /// </summary>
        /// <param name="format">The filelogging format.</param>
        /// <returns>The string referencing the form to add the action ot the session.</returns>
        /// <exception cref="ArgumentException">Thrown if format is faulty.</exception>
        private static string LoggingFileTypeToCommandLine(LoggingFileFormat format)
        {
            switch (format)
            {
                case LoggingFileFormat.Bin:
                    return "bin";
                case LoggingFileFormat.Bincirc:
                    return "bincirc";
                case LoggingFileFormat.Csv:
                    return "csv";
                case LoggingFileFormat.Tsv:
                    return "tsv";
                case LoggingFileFormat.Sql:
                    return "sql";
                default:
                    throw new ArgumentException("LoggingFileFormat was wrong.");
            }
        }

        /// <summary>
        /// Runs the <c>logman</c> command line tool.
        /// </summary>
        /// <param name="arguments"> The command line arguments to pass.</param>
        /// <returns> A streamReader object with the results of the process or an empty stream if it fails.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        private static StreamReader RunLogman(string arguments)
        {
            // Queries with no session directory run from the application base directory.
            return RunLogman(arguments, _workingDirectory);
        }

        /// <summary>
        /// Runs the <c>logman</c> command line tool.
        /// </summary>
        /// <param name="arguments"> The command line arguments to pass.</param>
        /// <param name="workingDirectory"> Used to specify the logging output directory.
        /// If <c>null</c> or empty the default logging directory will be used.</param>
        /// <returns> A streamReader object with the results of the process or an empty stream if it fails.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        private static StreamReader RunLogman(string arguments, string workingDirectory)
        {
            StreamReader outputStream = null;

            var startInfo = new ProcessStartInfo
                {
                    FileName = "logman.exe",
                    Arguments = arguments,
                    WindowStyle = ProcessWindowStyle.Hidden,
                    CreateNoWindow = true,
                    WorkingDirectory = workingDirectory,
                    RedirectStandardOutput = true,
                    UseShellExecute = false
                };

            var logmanToolProcess = new Process {StartInfo = startInfo};

            try
            {
                logmanToolProcess.Start();
                // Output is read to the end first, then the wait for exit is capped at 30 seconds.
                string output = logmanToolProcess.StandardOutput.ReadToEnd();
                logmanToolProcess.WaitForExit(30000);
                outputStream = new StreamReader(new MemoryStream(Encoding.UTF8.GetBytes(output)));
            }
            catch (Exception runException)
            {
                // Launch failures are not thrown; the exception message is returned as the stream
                // text, which callers then parse as logman output.
                outputStream = GetStreamReader(runException.Message);
            }

            return outputStream;
        }

        /// <summary>
        /// Adding text to open file stream.
        /// </summary>
        /// <param name="fs"> The open file stream </param>
        /// <param name="value"> The text to add </param>
        /// <remarks>29/06/2014 Init</remarks>
        private static void AddText(FileStream fs, string value)
        {
            // Encoding needed if reading non-ASCII text - UTF8 with BOM that is used by Logman.
            byte[] info = new UTF8Encoding(true).GetBytes(value);
            fs.Write(info, 0, info.Length);
        }

        /// <summary>
        /// Gets the stream contents as it had been a file output by the <c>logman</c> process.
        /// </summary>
        /// <param name="data"> The result from a process error or output.</param>
        /// <returns> A streamReader object with the results of the process or an empty stream if it fails.</returns>
        /// <remarks>29/06/2014 Init</remarks>
        private static StreamReader GetStreamReader(string data)
        {
            // Create Empty stream.   
            return new StreamReader(new MemoryStream(Encoding.ASCII.GetBytes(data)));
        }

        #endregion

        #region Construction and Cleanup

        /// <summary>
        /// Determines if the provider settings should be kept, or if they should be overwritten.
        /// </summary>
        private static bool _keepLoggingLevel = false;

        /// <summary>
        /// Gets the working directory.
        /// </summary>
        /// <value>The working directory.</value>
        private static readonly string _workingDirectory = AppDomain.CurrentDomain.BaseDirectory;

        #endregion        
    }
}

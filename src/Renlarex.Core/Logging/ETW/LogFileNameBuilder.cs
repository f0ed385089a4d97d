using System;
using System.Globalization;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// generates log file names
    /// </summary>
    public class LogFileNameBuilder
    {
        private string _logFileName;
        private readonly ILogFileIndex _logFileIndex;

        /// <summary>
        /// the template for the new log file.
        /// </summary>
        public readonly string LogNewFileTemplate = "{0}_{1,2:D4}-{2,2:D2}-{3,2:D2}_s{4}_%d.etl";

        /// <summary>
        /// the template for the file to create.
        /// </summary>
        public readonly string LogFileTemplate = "{0}_{1}-{2}-{3}_s{4}.etl";

        /// <summary>
        /// initialise instance, default <see cref="FileLoggingMode" /> is NewFile
        /// </summary>
        /// <param name="logFileIndexProvider">class to increment the file index with</param>
        public LogFileNameBuilder(ILogFileIndex logFileIndexProvider)
        {
            _logFileIndex = logFileIndexProvider;
            FileLoggingMode = FileLoggingMode.NewFile;
        }
        
        /// <summary>
        /// Sets the file logging mode
        /// </summary>
        public FileLoggingMode FileLoggingMode { get; set; }

        /// <summary>
        /// generates a new log file name.
        /// </summary>
        /// <param name="name">file name to build</param>
        /// <returns>new log file name built out of give name</returns>
        public string BuildLogFileName(string name)
        {
            // The index is made before the date is read. A call just before midnight can combine a
            // timestamp from one day with the date of the next.
            string index = CreateNewLogFileIndex();

            DateTime now = DateTime.Now;
            if (FileLoggingMode == FileLoggingMode.NewFile)
            {
                _logFileName = String.Format(CultureInfo.InvariantCulture, 
                    LogNewFileTemplate, name, now.Year, now.Month, now.Day, index);
            }
            else
            {
                _logFileName = String.Format(CultureInfo.InvariantCulture, 
                    LogFileTemplate, name, now.Year, now.Month, now.Day, index);
            }

            return _logFileName;
        }

        private string CreateNewLogFileIndex()
        {
            return _logFileIndex.Create();
        }
    }
}

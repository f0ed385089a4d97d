using System.Linq;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Implementation of a log file index based on simple counting mechanism.
    /// </summary>
    public class LogFileCounterIndex : ILogFileIndex
    {
        private readonly IDirectoryProvider _directory;

        /// <summary>
        /// Initializes the log file index provider with a file directory containing log files.
        /// </summary>
        /// <param name="directory">log file directory</param>
        public LogFileCounterIndex(IDirectoryProvider directory)
        {
            _directory = directory;
        }

        /// <summary>
        /// Creates a numerical index based on counting of log files existing in the log file directory.
        /// </summary>
        /// <returns>sequential number of the new log file</returns>
        public string Create()
        {
            // Index = number of .etl files + 1. Example: 3 files give "4". Deleting files can make
            // an index repeat.
            return (CountLogFiles() + 1).ToString();
        }

        private int CountLogFiles()
        {
            ValidateLogFilesDirectory();

            return _directory.GetFileList().Count();
        }

        private void ValidateLogFilesDirectory()
        {
            // An empty or null path skips creation. A failed Create is not reported, so the count
            // can then throw.
            if (!string.IsNullOrEmpty(_directory.LocalPath))
            {
                if (!_directory.Exists())
                {
                    _directory.Create();
                }
            }
        }
    }
}

using System.Collections.Generic;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Represents a directory where log files can be stored into.
    /// </summary>
    public class LogFilesDirectory
    {
        private readonly IDirectoryProvider _directory;

        /// <summary>
        /// Initializes a log file directory model.
        /// </summary>
        /// <param name="directory">directory provider</param>
        public LogFilesDirectory(IDirectoryProvider directory)
        {
            _directory = directory;
        }

        /// <summary>
        /// Returns a list of files on a specified log files directory.
        /// </summary>
        /// <returns>list of file paths on log files directory</returns>
        public IEnumerable<string> GetFileList()
        {
            ValidateLogFilesDirectory();

            return _directory.GetFileList();
        }

        private void ValidateLogFilesDirectory()
        {
            // Creates the directory on demand so listing does not throw for a missing folder.
            // Create's result is ignored.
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

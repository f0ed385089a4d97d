using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using JetBrains.Annotations;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Wrapper class for working with a local directory.
    /// </summary>
    [PublicAPI]
    public class LocalDirectoryInfo : IDirectoryProvider
    {
        /// <summary>
        /// Initializes an new instance for a given directory.
        /// </summary>
        /// <param name="directoryPath">path of the directory</param>
        public LocalDirectoryInfo(string directoryPath)
        {
            // The path is not checked here; a null or invalid path fails later, in Create, Exists
            // or GetFileList.
            LocalPath = directoryPath;
        }

        /// <summary>
        /// Returns the error description string for the last failed create operation.
        /// </summary>
        public string ErrorMessage { get; set; }

        /// <summary>
        /// Returns (current) directory as string.
        /// </summary>
        public string LocalPath { get; set; }

        /// <summary>
        /// Creates the directory configured for current instance of the class.
        /// <returns>false if create failed</returns>
        /// </summary>
        [PublicAPI]
        public bool Create()
        {
            bool result;
            DirectoryInfo di = new DirectoryInfo(LocalPath);
            try
            {
                // DirectoryInfo.Create also makes missing parent directories, and does nothing if
                // the directory already exists.
                di.Create();
                result = true;
            }
            catch (Exception ex)
            {
                // Every exception is caught and reported as false with ErrorMessage. It is never
                // cleared on success, so it can hold text from an earlier failure.
                ErrorMessage = ex.Message;
                result = false;
            }

            return result;
        }

        /// <summary>
        /// Checks whether directory configured for this class actually exists on local machine. 
        /// </summary>
        /// <returns>true or false</returns>
        [PublicAPI]
        public bool Exists()
        {
            return new DirectoryInfo(LocalPath).Exists;
        }

        /// <summary>
        /// Gets a list of file names from specified directory, only .etl files supported.
        /// </summary>
        /// <returns>list of file paths of the .etl files</returns>
        [PublicAPI]
        public IEnumerable<string> GetFileList()
        {
            return Directory
                .EnumerateFiles(LocalPath)
                .Where(file => file.ToLower().EndsWith(".etl"));
        }
    }
}

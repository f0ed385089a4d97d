using System;
using System.Diagnostics;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Converts logging files between different formats
    /// </summary>
    public class LogFileConverter
    {
        /// <summary>
        /// Converts the specified source file path.
        /// </summary>
        /// <param name="sourceFilePath"> The source file path.</param>
        /// <param name="targetFilePath"> The target file path.</param>
        /// <param name="workingDirectory"> The data directory.</param>
        /// <param name="convertionType"> Type of the convertion.</param>
        /// <returns>Result from convertion process printed to console.</returns>
        public static string Convert(string sourceFilePath, string targetFilePath, string workingDirectory, LogFileConvertionType convertionType)
        {
            using (var convertTool = new Process())
            {
                convertTool.StartInfo.FileName = "tracerpt";
                // Quotes are removed so each path stays a single quoted argument. Any format other
                // than Csv is written as xml.
                convertTool.StartInfo.Arguments = "\"" + RemoveQuotes(sourceFilePath) + "\" -o \"" + RemoveQuotes(targetFilePath) + "\" -of " +
                                                  (convertionType == LogFileConvertionType.Csv ? "csv" : "xml");
                convertTool.StartInfo.WindowStyle = ProcessWindowStyle.Hidden;
                convertTool.StartInfo.CreateNoWindow = true;
                convertTool.StartInfo.WorkingDirectory = workingDirectory;
                convertTool.StartInfo.RedirectStandardOutput = true;
                convertTool.StartInfo.UseShellExecute = false;

                convertTool.Start();

                //This code assumes the process you are starting will terminate itself.  
                //Given that it is started without a window so you cannot terminate it
                //on the desktop, it must terminate itself or you can do it programmatically
                //from this application using the Kill method.

                string output = convertTool.StandardOutput.ReadToEnd();

                while (!convertTool.HasExited)
                {
                    System.Threading.Thread.Sleep(10);
                }

                return output;
            }
        }

        /// <summary>
        /// Removes quotes from a path so it stays a single quoted argument.
        /// </summary>
        /// <param name="path">The path.</param>
        /// <returns>The path without quotes.</returns>
        private static string RemoveQuotes(string path)
        {
            return (path ?? String.Empty).Replace("\"", String.Empty);
        }
    }
}

using System.Collections.Generic;

// This file contains all classes that are used by the SageVision file logging/read together

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Serves as container for the log file information.
    /// </summary>
    public class SessionInfo
    {
        /// <summary>
        /// Gets or sets the file logging mode.
        /// </summary>
        /// <value>The file logging mode.</value>
        public string FileLoggingMode { get; set; }

        /// <summary>
        /// Gets or sets the size of the max file.
        /// </summary>
        /// <value>The size of the max file.</value>
        public string MaxFileSize { get; set; }

        /// <summary>
        /// Gets or sets the state of the Session.
        /// </summary>
        /// <value>The state.</value>
        public string State { get; set; }
        /// <summary>
        /// Gets or sets the providers.
        /// </summary>
        /// <value>The providers.</value>
        public List<ProviderInfo> Providers { get; set; }


        /// <summary>
        /// Gets or sets a value indicating whether session is realtime.
        /// </summary>
        /// <value><c>true</c> if realtime; otherwise, <c>false</c>.</value>
        public bool Realtime { get; set; }
        /// <summary>
        /// Gets or sets a value indicating whether session is filelogging.
        /// </summary>
        /// <value><c>true</c> if fileLogging; otherwise, <c>false</c>.</value>
        public bool FileLogging { get; set; }

        /// <summary>
        /// Gets or sets the name.
        /// </summary>
        /// <value>The name.</value>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the working directory.
        /// </summary>
        /// <value>The working directory.</value>
        public string WorkingDirectory { get; set; }
    }
}

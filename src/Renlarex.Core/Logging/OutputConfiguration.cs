using System.Collections.Generic;


namespace Renlarex.Core.Logging
{
    /// <summary>
    /// Represents the configuration of logging to system diagnostics logging.
    /// </summary>
    public class OutputConfiguration : ILoggingOutputConfiguration
    {
        /// <summary>
        /// The list is handed out through Channels itself, not a copy, so callers change this
        /// configuration directly.
        /// </summary>
        private List<OutputChannel> _channels = new List<OutputChannel>();

        /// <summary>
        /// Represents all log output channels which shall be created as trace sources.
        /// </summary>
        public IList<OutputChannel> Channels
        {
            get
            {
                return _channels;
            }
        }
    }
}

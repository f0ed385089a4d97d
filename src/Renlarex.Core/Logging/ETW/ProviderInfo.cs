namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// Represents a ETW tracing provider.
    /// </summary>
    public class ProviderInfo
    {
        /// <summary>
        /// Gets or sets the name of the tracing provider instance.
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the id of the tracing provider instance. ETW provider needs a unqiue identifier. Format usually resolves into {6EE47EB1-27D8-4086-98E1-F42FE5D6D052}
        /// </summary>
        public string Id { get; set; }

        /// <summary>
        /// Gets or sets the trace level of the tracing provider instance.
        /// </summary>
        public string Level { get; set; }
    }
}

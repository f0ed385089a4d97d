using System.Text;

namespace Renlarex.Core.Logging.ETW
{
    /// <summary>
    /// This class provides additional event data.
    /// </summary>
    public class EventData
    {
        /// <summary>
        /// Initializes a new instance of the EventData class.
        /// </summary>
        public EventData() : this(null) { }

        /// <summary>
        /// Initializes a new instance of the EventData class.
        /// </summary>
        /// <param name="message"> The event message.</param>
        public EventData(StringBuilder message)
        {
            // A null message leaves EventMessage null.
            if (message != null)
            {
                EventMessage = message.ToString();
            }
        }

        /// <summary>
        /// Gets the event message.
        /// </summary>
        /// <returns>The event message.</returns>
        public string EventMessage { get; private set; }
    }
}

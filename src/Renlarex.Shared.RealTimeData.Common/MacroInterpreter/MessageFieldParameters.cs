namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// Parameters for MessageField
    /// </summary>
    public class MessageFieldParameters : MacroParametersBase
    {
        /// <summary>
        /// A new message starts in the Waiting state, before the user has answered.
        /// </summary>
        public MessageFieldParameters ()
        {
            State = MessageBoxState.Waiting;
        }

        /// <summary>
        /// Gets or sets the message.
        /// </summary>
        /// <value>The message.</value>
        public Message Message { get; set; }

        /// <summary>
        /// Gets or sets the state.
        /// </summary>
        /// <value>The state.</value>
        public MessageBoxState State { get; set; }

        /// <summary>
        /// Gets or sets the context.
        /// </summary>
        /// <value>The context.</value>
        public ApplicationContext Context { get; set; }
    }
}

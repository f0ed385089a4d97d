namespace Renlarex.Shared.Presentation.Infrastructure
{
    /// <summary>
    /// Lets outside code raise a change notice for a property without setting it.
    /// </summary>
    public interface IRaisePropertyChanged
    {
        /// <summary>
        /// Manual trigger to send property changed event to ui.
        /// </summary>
        void RaisePropertyChanged(string propertyName);
    }
}

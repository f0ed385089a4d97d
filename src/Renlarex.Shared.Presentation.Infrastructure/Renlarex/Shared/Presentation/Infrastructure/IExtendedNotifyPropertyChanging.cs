using System.ComponentModel;

namespace Renlarex.Shared.Presentation.Infrastructure
{
    /// <summary>
    /// Adds a changing event whose handlers can replace the incoming value, next to the plain
    /// PropertyChanging event.
    /// </summary>
    public interface IExtendedNotifyPropertyChanging : INotifyPropertyChanging
    {
        /// <summary>
        /// This event is used to trigger a change event from the inverse. <para />
        /// The OnPropertyChanging should not be called outside the entity classes stack or 
        /// unexpected behavior can occur.
        /// </summary>
        event ExtendedPropertyChangingEventHandler PropertyChangingExtended;
    }
}

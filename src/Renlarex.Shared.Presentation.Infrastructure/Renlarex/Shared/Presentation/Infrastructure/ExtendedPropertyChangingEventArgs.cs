using System.ComponentModel;

namespace Renlarex.Shared.Presentation.Infrastructure
{
    /// <summary>
    /// Changing notice that carries the old and the incoming value. A handler may replace
    /// NewValue; the raiser stores what NewValue holds after all handlers ran.
    /// </summary>
    public class ExtendedPropertyChangingEventArgs : PropertyChangingEventArgs
    {
        public ExtendedPropertyChangingEventArgs(string propertyName, object oldValue, object newValue)
            : base(propertyName)
        {
            OldValue = oldValue;
            NewValue = newValue;
        }

        public object OldValue { get; }

        public object NewValue { get; set; }
    }
}

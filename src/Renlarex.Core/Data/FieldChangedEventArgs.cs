namespace Renlarex.Core.Data
{
    using System;
    using System.ComponentModel;

    /// <summary>
    ///     Provides data for events related to changing of a value (property) at an object.
    /// </summary>
    public class FieldChangingEventArgs : PropertyChangingEventArgs
    {
        /// <summary>
        ///     Gets the original (old) value of the field.
        /// </summary>
        /// <value>The old value.</value>
        public Object OldValue { get; }

        /// <summary>
        ///     Gets the (new) value of the field as set by the caller.
        /// </summary>
        /// <value>The new value.</value>
        public Object NewValue { get; }

        /// <summary>
        /// The constructor is internal, so these arguments are only created within this assembly.
        /// fieldName becomes the base class's PropertyName, which handlers use to tell fields
        /// apart.
        /// </summary>
        internal FieldChangingEventArgs(string fieldName, Object oldValue, Object newValue)
            : base(fieldName)
        {
            OldValue = oldValue;
            NewValue = newValue;
        }
    }

    /// <summary>
    ///     Provides data for events related to changing of a value (property) at an object.
    /// </summary>
    public class ChildChangingEventArgs : PropertyChangingEventArgs
    {
        /// <summary>
        ///     Gets the original (old) value of the child property.
        /// </summary>
        /// <value>The old value.</value>
        public IDataContainerElement OldValue { get; }

        /// <summary>
        ///     Gets the (new) value of the field as set by the caller.
        /// </summary>
        /// <value>The new value.</value>
        public IDataContainerElement NewValue { get; }

        /// <summary>
        ///     True if the child property was changed during the initialization of default properties,
        ///     otherwise false.
        /// </summary>
        public bool ChildChangedDuringDefaultValueInitialization { get; }

        /// <summary>
        /// The flag lets handlers tell child replacements made while default values are initialized
        /// apart from other changes.
        /// </summary>
        internal ChildChangingEventArgs(string childName, IDataContainerElement oldValue, IDataContainerElement newValue,
                                        bool childChangedDuringDefaultValueInitialization)
            : base(childName)
        {
            OldValue = oldValue;
            NewValue = newValue;
            ChildChangedDuringDefaultValueInitialization = childChangedDuringDefaultValueInitialization;
        }
    }
}

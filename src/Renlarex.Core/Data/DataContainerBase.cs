namespace Renlarex.Core.Data
{
    using System;
    using System.ComponentModel;

    /// <summary>
    ///     Provides data for events related to a changed value (property) at an object.
    /// </summary>
    public class FieldChangedEventArgs : PropertyChangedEventArgs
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
        /// The old and new values are stored as passed, so value types arrive boxed and handlers
        /// must compare them with Equals rather than ==.
        /// </summary>
        internal FieldChangedEventArgs(string fieldName, Object oldValue, Object newValue)
            : base(fieldName)
        {
            OldValue = oldValue;
            NewValue = newValue;
        }
    }

    /// <summary>
    ///     Provides data for events related to a changed value (property) at an object.
    /// </summary>
    public class ChildChangedEventArgs : PropertyChangedEventArgs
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
        /// childName becomes PropertyName. The initialization flag is stored as passed, so handlers
        /// can skip reacting to children that are set while defaults are filled in.
        /// </summary>
        internal ChildChangedEventArgs(string childName, IDataContainerElement oldValue, IDataContainerElement newValue,
                                       bool childChangedDuringDefaultValueInitialization)
            : base(childName)
        {
            OldValue = oldValue;
            NewValue = newValue;
            ChildChangedDuringDefaultValueInitialization = childChangedDuringDefaultValueInitialization;
        }
    }
}

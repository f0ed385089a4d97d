using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using JetBrains.Annotations;
using System.Linq;
using System.Runtime.CompilerServices;

namespace Renlarex.Shared.Presentation.Infrastructure
{
    /// <summary>
    /// Base for screen models. Setters go through SetValue, which raises a changing event whose
    /// handlers can replace the value, stores the value, then marks HasChanges, validates the
    /// property and raises PropertyChanged.
    /// </summary>
    [Serializable]
    public abstract class ViewModelBase :  IExtendedNotifyPropertyChanging, INotifyPropertyChanged, INotifyDataErrorInfo
    {
        protected bool _isDirty;
        protected bool _hasChanges;
        private bool _isInitializing;

        protected ViewModelBase()
        {
            // Until EndInit runs, the IsDirty and HasChanges setters ignore every assignment.
            this.IsInitialized = this._isDirty = this._hasChanges = false;
        }

        public bool IsInitialized { get; protected set; }

        public virtual bool IsDirty
        {
            get { return _isDirty; }
            set
            {
                // Assignments before EndInit are dropped, so setup code cannot mark the model
                // dirty.
                if (!IsInitialized)
                    return;

                SetValue(ref _isDirty, value);
            }
        }

        public bool HasChanges
        {
            get { return _hasChanges; }
            set
            {
                // This also keeps the HasChanges = true in OnPropertyChanged from taking effect
                // before EndInit.
                if (!IsInitialized)
                    return;

                SetValue(ref _hasChanges, value);
            }
        }

        /// <summary>
        /// While initializing, OnPropertyChanged raises nothing and skips validation, but
        /// PropertyChanging still fires.
        /// </summary>
        protected virtual void BeginInit()
        {
            _isInitializing = true;
            IsInitialized = false;
        }

        protected virtual void EndInit()
        {
            IsInitialized = true;
            _isInitializing = false;
        }

        [NotifyPropertyChangedInvocator(nameof(propertyName))]
        protected virtual void SetValue<T>(ref T store, T value, [CallerMemberName] string propertyName = "")
        {
            // Equals(object, object) boxes value types, and two nulls count as equal. This check
            // also ends the recursion when OnPropertyChanged sets HasChanges to true a second
            // time.
            if (Equals(store, value))
                return;

            // Handlers may swap the value. The swapped value is stored, and PropertyChanged fires
            // even if it now equals the old one.
            OnPropertyChanging(store, ref value, propertyName);

            store = value;

            OnPropertyChanged(propertyName);
        }

        /// <summary>
        /// Raises both events even when the value is unchanged.
        /// </summary>
        [NotifyPropertyChangedInvocator(nameof(propertyName))]
        protected virtual void SetValueNoEqualCheck<T>(ref T store, T value, [CallerMemberName] string propertyName = "")
        {
            OnPropertyChanging(store, ref value, propertyName);

            store = value;

            OnPropertyChanged(propertyName);
        }

        #region IExtendedNotifyPropertyChange (incl. INotifyPropertyChanging) implementation

        /// <summary>
        /// Keeps one wrapper per plain handler, so remove can find the exact delegate instance that
        /// add subscribed.
        /// </summary>
        private readonly Dictionary<PropertyChangingEventHandler, ExtendedPropertyChangingEventHandler> _propertyChangingEventHandlerProxies = new Dictionary<PropertyChangingEventHandler, ExtendedPropertyChangingEventHandler>();

        private ExtendedPropertyChangingEventHandler GetPropertyChangingEventHandlerProxy(PropertyChangingEventHandler originalEventHandler)
        {
            if (_propertyChangingEventHandlerProxies.TryGetValue(originalEventHandler, out var propertyChangingEventHandler))
                return propertyChangingEventHandler;
            else
                return null;
        }

        private ExtendedPropertyChangingEventHandler GetOrAddPropertyChangingEventHandlerProxy(PropertyChangingEventHandler originalEventHandler)
        {
            var propertyChangingEventHandler = GetPropertyChangingEventHandlerProxy(originalEventHandler);
            if (propertyChangingEventHandler == null)
            {
                // Wraps the plain handler so it receives the extended event.
                propertyChangingEventHandler = new ExtendedPropertyChangingEventHandler(originalEventHandler.Invoke);
                _propertyChangingEventHandlerProxies.Add(originalEventHandler, propertyChangingEventHandler);
            }
            return propertyChangingEventHandler;
        }

        /// <summary>
        /// Occurs before the value of a property changes. This event is invoked by the 
        /// OnPropertyChanging method.
        /// </summary>
        public event PropertyChangingEventHandler PropertyChanging
        {
            add
            {
                ExtendedPropertyChangingEventHandler propertyChangingEventHandler;
                // The lock keeps the dictionary and the event subscription consistent when add and
                // remove run at the same time.
                lock (_propertyChangingEventHandlerProxies)
                {
                    propertyChangingEventHandler = GetOrAddPropertyChangingEventHandlerProxy(value);
                    PropertyChangingExtended += propertyChangingEventHandler;
                }
            }
            remove
            {
                ExtendedPropertyChangingEventHandler propertyChangingEventHandler;
                lock (_propertyChangingEventHandlerProxies)
                {
                    propertyChangingEventHandler = GetPropertyChangingEventHandlerProxy(value);
                    // Removing a handler that was never added does nothing.
                    if (propertyChangingEventHandler != null)
                    {
                        PropertyChangingExtended -= propertyChangingEventHandler;
                        _propertyChangingEventHandlerProxies.Remove(value);
                    }
                }
            }
        }

        /// <summary>
        /// Occurs before the value of a property changes. This event is invoked by the 
        /// OnPropertyChanging method. Handlers may replace the new value via
        /// ExtendedPropertyChangingEventArgs.NewValue.
        /// </summary>
        public event ExtendedPropertyChangingEventHandler PropertyChangingExtended;

        /// <summary>
        /// Raises the on-property-chanGING event, which indicates 
        /// that a property is about to change. The new value may be replaced by the handlers.
        /// </summary>
        /// <param name="propertyName">The name of the property being changed</param>
        [NotifyPropertyChangedInvocator(nameof(propertyName))]
        protected virtual void OnPropertyChanging<T>(T oldValue, ref T newValue, [CallerMemberName] string propertyName = null)
        {
            // With no name, no event is raised and newValue keeps the caller's value.
            if (string.IsNullOrEmpty(propertyName))
                return;

            var eventHandler = PropertyChangingExtended;
            if (eventHandler != null)
            {
                var args = new ExtendedPropertyChangingEventArgs(propertyName, oldValue, newValue);

                eventHandler(this, args);

                // A handler's NewValue must be a T, or the cast throws. Unboxing null to a value
                // type throws too.
                newValue = (T)args.NewValue;
            }
        }

        /// <summary>
        /// Occurs when the value of a property has changed
        /// </summary>
        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Raises the simple on-property-change event
        /// </summary>
        /// <param name="propertyName">The name of the property being changed</param>
        [NotifyPropertyChangedInvocator(nameof(propertyName))]
        protected virtual void OnPropertyChanged([CallerMemberName] string propertyName = "")
        {
            if (string.IsNullOrEmpty(propertyName))
                return;

            // Suppresses HasChanges, validation and the notice during setup.
            if (_isInitializing)
                return;

            // The HasChanges notice is raised before the notice for propertyName.
            HasChanges = true;

            ValidateAndManageErrors(propertyName);

            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(propertyName));
        }
        #endregion

        #region Errors
        /// <summary>
        /// Gets a message that describes any validation errors for this object.  
        /// This provides a generic way for the UI to get error information about the current object,
        /// but doesn't indicate the root cause of the error.
        /// </summary>
        public string ErrorMessage => _errorMessage;

        /// <summary>
        /// Clears all errors in the current object.
        /// </summary>
        protected void ClearAllErrors()
        {
            // Notices are raised only when errors existed before, so clearing an error-free object
            // raises nothing.
            var hasErrorsBefore = HasErrors;

            _validationErrors.Clear();
            _errorMessage = "";

            if (hasErrorsBefore != HasErrors)
            {
                RaiseEventHasErrors();
                RaiseErrorsChanged("ValueObject");
            }
        }

        /// <summary>
        /// Raises the HasErrors change notification if the current object has no errors.
        /// </summary>
        protected void ClearAllWarnings()
        {
            if (!HasErrors)
                RaiseEventHasErrors();
        }

        /// <summary>
        /// Validates a single property without invoking OnPropertyChanged
        /// </summary>
        /// <param name="propertyName">Name of the property to use validate</param>
        protected void ValidateWithoutPropertyChanged(string propertyName)
        {
            ValidateAndManageErrors(propertyName);
            // ErrorsChanged is raised every time, even if the property's errors did not change.
            RaiseErrorsChanged(propertyName);
        }

        private readonly Dictionary<string, ICollection<string>> _validationErrors = new Dictionary<string, ICollection<string>>();
        private string _errorMessage;
        public event EventHandler<DataErrorsChangedEventArgs> ErrorsChanged;

        public void RaiseErrorsChanged(string propertyName)
        {
            ErrorsChanged?.Invoke(this, new DataErrorsChangedEventArgs(propertyName));
        }

        public IEnumerable GetErrors(string propertyName)
        {
            // Returns null rather than an empty list for an empty name or a property without
            // errors.
            if (string.IsNullOrEmpty(propertyName) || !_validationErrors.ContainsKey(propertyName))
                return null;
            // Returns the stored collection itself.
            return _validationErrors[propertyName];
        }

        public bool HasErrors => _validationErrors.Count > 0;

        private void ValidateAndManageErrors(string propertyName)
        {
            // ErrorMessage is overwritten with the latest validated property's result, so it does
            // not sum up other properties' errors.
            var hasErrorsBefore = HasErrors;

            // if message isn't empty => not valid
            _errorMessage = Validate(propertyName);

            HandleValidationResult(propertyName, this.ErrorMessage);

            // The HasErrors notice fires when the overall flag flips, and again on every failed
            // validation even if errors already existed. ErrorsChanged is not raised here.
            if (hasErrorsBefore != HasErrors || !string.IsNullOrEmpty(this.ErrorMessage))
                RaiseEventHasErrors();
        }

        protected virtual void HandleValidationResult(string propertyName, string errorMessage)
        {
            // Each property keeps at most one message, and a new failure replaces the earlier one.
            if (!string.IsNullOrEmpty(this.ErrorMessage))
            {
                var errors = new List<string> { this._errorMessage };
                _validationErrors[propertyName] = errors;
            }
            else
            {
                // No errors, remove entry from validation erros list
                if (_validationErrors.ContainsKey(propertyName))
                    _validationErrors.Remove(propertyName);
            }
        }

        /// <summary>
        /// Goes straight to PropertyChanged, bypassing OnPropertyChanged, so it fires during setup
        /// and leaves HasChanges and validation untouched.
        /// </summary>
        private void RaiseEventHasErrors()
        {
            // Propagate a HasErrors changed event
            PropertyChanged?.Invoke(this, new PropertyChangedEventArgs(nameof(HasErrors)));
        }

        /// <summary>
        /// Null or empty means the property is valid. The default treats every property as valid.
        /// </summary>
        protected virtual string Validate(string propertyName)
        {
            return null;
        }

        public void ValidateAny(params string[] properties)
        {
            // A null array and null or empty names are skipped without error.
            if (properties == null)
                return;

            foreach (var propertyName in properties)
            {
                if (!string.IsNullOrEmpty(propertyName))
                    ValidateWithoutPropertyChanged(propertyName);
            }
        }
        #endregion
    }
}

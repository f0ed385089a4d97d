using System;
using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    /// <summary>
    /// Base class for all validation exceptions.
    /// </summary>
    [Serializable]
    public class ValidationException : Exception
    {
        #region Construction

        /// <summary>
        /// Creates a new instance of ValidationException.
        /// </summary>
        public ValidationException(string propertyName, object validatedValue)
        {
            // The logger is passed after both properties are assigned, so a trace of this
            // exception can include them.
            PropertyName = propertyName;
            ValidatedValue = validatedValue;

            // Derived classes call LogException again after setting ValidationMessage, so each
            // derived exception is logged twice.
            LogException();
        }

        /// <summary>
        /// Creates a new instance of ValidationException.
        /// </summary>
        public ValidationException(string propertyName, object validatedValue, string message)
            : base(message)
        {
            PropertyName = propertyName;
            ValidatedValue = validatedValue;

            LogException();
        }

        /// <summary>
        /// Creates a new instance of ValidationException.
        /// </summary>
        public ValidationException(string propertyName, object validatedValue, string message, Exception innerException)
            : base(message, innerException)
        {
            PropertyName = propertyName;
            ValidatedValue = validatedValue;

            LogException();
        }

        #endregion Construction

        #region Public properties
        /// <summary>
        /// Gets or sets the a validation message for this exception.
        /// Depending on the current thread UI culture we will trace a localized message when this property is set.
        /// </summary>
        protected string ValidationMessage { get; set; }

        /// <summary>
        /// Gets the an identifier for this exception.
        /// </summary>
        public string PropertyName { get; protected set; }

        /// <summary>
        /// Gets the validated value.
        /// </summary>
        public object ValidatedValue { get; protected set; }

        /// <summary>
        /// Overrides the message property of base Exception.
        /// When a validation message is set we will trace the ValidationMessage property otherwise we will trace the base message.
        /// Depending on thread UI culture we may localized messages when we have resource object definitions.
        /// </summary>
        public override string Message
        {
            get
            {
                // A ValidationMessage that is set takes precedence over the message passed to the
                // base constructor. An empty one falls back to the base message.
                if (!String.IsNullOrEmpty(ValidationMessage))
                    return ValidationMessage;
                
                return base.Message;
            }
        }
        #endregion Public properties

        #region Protected functions

        /// <summary>
        /// Logs this exception to our trace log.
        /// </summary>
        protected void LogException()
        {
            // The method group ToString is passed rather than its result, so the text is built
            // only if the logger invokes it.
            TraceLog.Logger.LogVerbose(ToString);
        }
        #endregion Protected functions
    }

    /// <summary>
    /// Represents an occured validataion error where a required but empty property was found.
    /// Following conditions can occur:
    /// 
    /// Property Value = NULL => Error: Required property not found.
    /// </summary>
    [Serializable]
    public class ValidationNullException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationNullException.
        /// </summary>
        public ValidationNullException(string propertyName)
            : base(propertyName, null)
        {
            // The resource format gets the property name as argument 0, and the validated value is
            // always null here.
            ValidationMessage = string.Format(Resources.Error_ValidationNullException, propertyName);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a property has a null or negative value.
    /// </summary>
    [Serializable]
    public class ValidationValueZeroOrNegativeException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationValueZeroOrNegativeException.
        /// </summary>
        public ValidationValueZeroOrNegativeException(string propertyName, object validatedValue)
            : base(propertyName, validatedValue)
        {
            // Only the property name is formatted into the message. The offending value is kept in
            // ValidatedValue but does not appear in the text.
            ValidationMessage = string.Format(Resources.Error_ValidationValueZeroOrNegativeException, propertyName);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a property has a negative value.
    /// </summary>
    [Serializable]
    public class ValidationValueNegativeException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationValueNegativeException.
        /// </summary>
        public ValidationValueNegativeException(string propertyName, object validatedValue)
            : base(propertyName, validatedValue)
        {
            ValidationMessage = string.Format(Resources.Error_ValidationValueNegativeException, propertyName);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a property value exceeds the maximum length of the property.
    /// </summary>
    [Serializable]
    public class ValidationLengthOverflowException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationLengthOverflowException.
        /// </summary>
        public ValidationLengthOverflowException(string propertyName, object validatedValue, int maxLength)
            : base(propertyName, validatedValue)
        {
            // The format arguments are 0 for the property name and 1 for maxLength.
            ValidationMessage = String.Format(Resources.Error_ValidationLengthOverflowException, propertyName, maxLength);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a property value is not valid.
    /// </summary>
    [Serializable]
    public class ValidationOutOfRangeException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationOutOfRangeException.
        /// </summary>
        public ValidationOutOfRangeException(string propertyName, object validatedValue, int min, int max)
            : base(propertyName, validatedValue)
        {
            // The format arguments are 0 for the property name, 1 for min and 2 for max. Both
            // limits are int, whatever type the validated value has.
            ValidationMessage = String.Format(Resources.Error_ValidationOutOfRangeException, propertyName, min, max);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where the field requested for lookup does not exist.
    /// </summary>
    [Serializable]
    public class ValidationFieldNotFoundException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationFieldNotFoundException.
        /// </summary>
        public ValidationFieldNotFoundException(string propertyName, string fieldName)
            : base(propertyName, fieldName)
        {
            // The argument order is reversed here: the field name is 0 and the property name is 1.
            // The field name also becomes ValidatedValue.
            ValidationMessage = String.Format(Resources.Error_ValidationFieldNotFoundException, fieldName, propertyName);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a file system object path could not be found.
    /// </summary>
    [Serializable]
    public class ValidationFileNotFoundException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationFileNotFoundException.
        /// </summary>
        public ValidationFileNotFoundException(string propertyName, string fileName)
            : base(propertyName, fileName)
        {
            // Only the file name is formatted into the message. The property name is stored but is
            // not in the text.
            ValidationMessage = string.Format(Resources.Error_ValidationFileNotFoundException, fileName);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a property is containing invalid characters for its use. 
    /// </summary>
    [Serializable]
    public class ValidationInvalidCharsException : ValidationException
    {
        /// <summary>
        /// Create a new instance of ValidationInvalidCharsException.
        /// </summary>
        public ValidationInvalidCharsException(string propertyName, object validatedValue)
            : base(propertyName, validatedValue)
        {
            ValidationMessage = String.Format(Resources.Error_ValidationInvalidCharsException, propertyName);
            LogException();
        }
    }

    /// <summary>
    /// Represents an occured validataion error where a required collection is empty. 
    /// </summary>
    [Serializable]
    public class ValidationRequiredCollectionEmptyException : ValidationException
    {
        /// <summary>
        /// Store the collection name.
        /// </summary>
        public string CollectionName { get; private set; }

        /// <summary>
        /// Create a new instance of ValidationRequiredCollectionEmptyException.
        /// </summary>
        public ValidationRequiredCollectionEmptyException(string collectionName)
            : base(collectionName, null)
        {
            // The collection name serves both as PropertyName, through the base constructor, and
            // as CollectionName.
            ValidationMessage = String.Format(Resources.Error_ValidationRequiredCollectionEmptyException, collectionName);
            CollectionName = collectionName;
            LogException();
        }
    }
}

/*
 * Forms the base for data elements that carry a composed key and validation on top of
 * DataContainer. The key value is built from the names that GetKeyElements returns, joined with
 * dots and trimmed of outer dots. OnKeyChanged rebuilds it after CreateFrom, SetKey or
 * UpdateKeyValueProperty. Validation comes in two styles: Validate methods that throw
 * ValidationException, and EvalValidate methods that turn those throws into entries of a sorted
 * list keyed by property path, including paths such as Items[2].Name for child lists. The
 * IDataErrorInfo indexer runs the per-property check and returns the failure message as text.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using JetBrains.Annotations;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    public abstract partial class MetadataElement : DataContainer, IDataErrorInfo
    {
        /// <summary>
        /// Holds the names of the properties that make up the key, in order; it stays null until
        /// SetKeyElements is called, and subclasses may override GetKeyElements instead.
        /// </summary>
        private string[] _keyElements;

        public MetadataElement()
        { }

        public MetadataElement(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {} 

        public MetadataElement(IDataContainerElement container)
            : base(container)
        { }

        public void CreateFrom(DataContainer container)
        {
            // The key is recomposed after the copy so that KeyValue reflects the key properties
            // just copied in.
            base.CreateFrom(container);
            OnKeyChanged();
        }


        protected void OnKeyChanged()
        {
            // ComposeKeyValue gets the key element names and a dot separator. The trim then strips
            // leading and trailing dots only, so ".A.B." becomes "A.B" and the inner dot stays.
            this.ComposeKeyValue(GetKeyElements(), ".");
            if (!string.IsNullOrEmpty(KeyValue))
            {
                KeyValue = KeyValue.Trim('.');
            }
        }

        public void UpdateKeyValueProperty()
        {
            OnKeyChanged();
        }

        protected void SetKeyElements(string[] elements)
        {
            _keyElements = elements;
        }
        public virtual string[] GetKeyElements()
        {
            return _keyElements;
        }

        public bool IsKeyElement([NotNull]string key)
        {
            // The comparison is exact and case-sensitive; if GetKeyElements returns null because
            // no key elements were set, Any throws ArgumentNullException.
            return GetKeyElements().Any(k => string.Equals(k, key));
        }

        public DateTime DateCreated
        {
            get{return GetValue<DateTime>("DateCreated");}
            set{this["DateCreated"] = value;}
        }

        public DateTime DateChanged
        {
            get { return GetValue<DateTime>("DateChanged"); }
            set { this["DateChanged"] = value; }
        }

        public virtual void OnBeforeSave()
        {
        }

        public virtual void OnBeforeInsert()
        {
        }

        public virtual void OnBeforeUpdate()
        {
        }

        public virtual void OnBeforeDelete()
        {
        }

        public virtual SortedList<string, Enumerations.Visibility> GetVisibility()
        {
            return new SortedList<string, Enumerations.Visibility>();
        }

        public Enumerations.Visibility GetVisibility(string propertyName)
        {
            return Enumerations.Visibility.Visible;
        }

        public virtual List<string> GetPropertiesForAppending()
        {
            return new List<string>();
        }

        [Obsolete("Use EvalValidate instead")]
        public virtual void Validate()
        {
        }

        public virtual SortedList<string, ValidationException> EvalValidate()
        {
            return new SortedList<string, ValidationException>();
        }

        public bool TryValidate()
        {
            // Only ValidationException counts as a failure here, so any other exception from
            // Validate() reaches the caller, unlike TryValidate(string), which turns every
            // exception into false.
            var result = true;
            try
            {
                Validate();
            }
            catch (ValidationException)
            {
                result = false;
            }

            return result;
        }

        public virtual void Validate(string propertyName)
        {
        }

        public bool TryValidate(string propertyName)
        {
            try
            {
                Validate(propertyName);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// This returns null on success and does not throw for ordinary exceptions. A
        /// ValidationException is returned as is, and any other exception is wrapped in one that
        /// carries the property name, a null value, the original message and the original
        /// exception.
        /// </summary>
        public virtual ValidationException EvalValidate(string propertyName)
        {
            try
            {
                Validate(propertyName);
                return null;
            }
            catch (ValidationException exception)
            {
                return exception;
            }
            catch (Exception exception)
            {
                return new ValidationException(propertyName, null, exception.Message, exception);
            }
        }

        /// <summary>
        /// Evaluates one property and records any failure in the list under that property name; the
        /// result is also returned so that callers can act on it.
        /// </summary>
        protected virtual ValidationException EvalValidate(SortedList<string, ValidationException> resultList,
                                                           string propertyName)
        {
            var result = EvalValidate(propertyName);
            AddValidationError(resultList, propertyName, result);

            return result;
        }

        protected virtual void ExecuteEvalValidateForList<T>(SortedList<string, ValidationException> resultList,
                                                            string propertyName, IList<T> itemsToValidate) where T : MetadataElement
        {
            // Each child's full EvalValidate list is merged in under indexed names.
            ExecuteEvalValidateForList(resultList, propertyName, itemsToValidate, (i) => i.EvalValidate());
        }

        protected virtual void ExecuteValidateForList<T>(SortedList<string, ValidationException> resultList,
                                                         string propertyName, IList<T> itemsToValidate, 
                                                         [InstantHandle]Func<T, ValidationException> validateItem) where T : MetadataElement
        {
            // Adapts a check that returns a single exception into the list form. A failing item
            // becomes a one-entry list keyed by the exception's PropertyName, and a passing item
            // gives null, which the loop below skips.
            ExecuteEvalValidateForList(resultList, propertyName, itemsToValidate, i =>
            {
                var exception = validateItem(i);
                if (exception != null)
                {
                    var newResults = new SortedList<string, ValidationException>();
                    AddValidationError(newResults, exception);

                    return newResults;
                }

                return null;
            });
        }

        protected virtual void ExecuteEvalValidateForList<T>(SortedList<string, ValidationException> resultList,
                                                            string propertyName, IList<T> itemsToValidate, 
                                                            [InstantHandle]Func<T, SortedList<string, ValidationException>> validateItem) where T : MetadataElement
        {
            for (int i = 0; i < itemsToValidate.Count; i++)
            {
                var itemExceptions = validateItem(itemsToValidate[i]);
                if (itemExceptions != null && itemExceptions.Any())
                {
                    // Paths are built from the item index. For example, propertyName "Lines" with
                    // a failure on "Amount" for the item at index 2 gives "Lines[2].Amount", and
                    // an entry with an empty key is recorded as "Lines[2]" itself.
                    var basePropertyName = string.Format("{0}[{1}]", propertyName, i);

                    foreach (var itemException in itemExceptions)
                    {
                        var itemPropertyName = string.IsNullOrEmpty(itemException.Key)
                                                   ? basePropertyName
                                                   : string.Format("{0}.{1}", basePropertyName, itemException.Key);

                        AddValidationError(resultList, itemPropertyName, itemException.Value);
                    }
                }
            }
        }

        protected virtual void AddValidationError(SortedList<string, ValidationException> resultList,
                                                  ValidationException result)
        {
            AddValidationError(resultList, result.PropertyName, result);
        }

        protected virtual void AddValidationError(SortedList<string, ValidationException> resultList, string propertyName,
                                                 ValidationException result)
        {
            // The first error for a name wins, so later errors with the same key are dropped, and
            // a null result adds nothing.
            if (result != null && !resultList.ContainsKey(propertyName))
            {
                resultList.Add(propertyName, result);
            }
        }

        public virtual void SetKey(Dictionary<string, string> keys)
        {
            if (keys == null)
            {
                throw new ArgumentNullException("keys");
            }

            // Without key elements nothing is filled and the key is not recomposed, so after the
            // null check the call has no effect.
            if (GetKeyElements() == null)
            {
                return;
            }

            if (keys.Values != null)
            {
                // Keys and Values of the same unchanged Dictionary enumerate in matching order, so
                // the two arrays line up name for value.
                Fill(keys.Keys.ToArray(), keys.Values.ToArray());
            }

            OnKeyChanged();
        }

        public override string ToString()
        {
            return string.Format("MetadataElement: KeyValue={0}", KeyValue);
        }

        string IDataErrorInfo.this[string columnName]
        {
            get
            {
                try
                {
                    // Any exception from validation, not only ValidationException, is reported by
                    // its message, and null means the column is valid.
                    ValidateDataErrors(columnName);
                }
                catch (Exception exc)
                {
                    return exc.Message;
                }

                return null;
            }
        }

        string IDataErrorInfo.Error
        {
            // No whole-object error is ever reported; errors come only per column through the
            // indexer.
            get { return null; }
        }

        private void ValidateDataErrors(string columnName)
        {
            const string RefPrefix = "Ref_";

            // Plain column names are validated directly, while a name with the Ref_ prefix stands
            // for a group of four properties.
            if (!columnName.StartsWith(RefPrefix))
            {
                Validate(columnName);
                return;
            }

            // For example, "Ref_Customer" gives "Customer", and the calls below then validate
            // CustomerPartnerId, CustomerPackageId, CustomerName and CustomerId in that order,
            // stopping at the first one that throws.
            var refName = columnName.Substring(RefPrefix.Length, (columnName.Length - RefPrefix.Length));

            Validate(refName + "PartnerId");
            Validate(refName + "PackageId");
            Validate(refName + "Name");
            Validate(refName + "Id");
        }
    }
}

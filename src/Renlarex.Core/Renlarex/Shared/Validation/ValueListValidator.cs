/*
 * Reports ErrorMessage when a value is not among the expected values. Membership uses
 * Enumerable.Contains with the default equality comparer, and the sequence is enumerated again on
 * every Validate call.
 */
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Shared.Validation
{
    public class ValueListValidator<T> : Validator<T>
    {
        public ValueListValidator(IEnumerable<T> expectedValues, string errorMessage)
            {
            // A null list is rejected at construction, while a null errorMessage is accepted.
            if (expectedValues == null)
                throw new ArgumentNullException("expectedValues");

            ErrorMessage = errorMessage;
            ExpectedValues = expectedValues;
            }

        protected override void Validate(T value, ValidationResults results)
            {
            if (!ExpectedValues.Contains(value))
                results.Add(new ValidationResult(ErrorMessage, this, value));
            }

        public string ErrorMessage { get; private set; }

        public IEnumerable<T> ExpectedValues { get; private set; }
    }
}

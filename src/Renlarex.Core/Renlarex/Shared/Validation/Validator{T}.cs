/*
 * Adds a typed Validate on top of Validator. A value that is not a T, including null, gets one
 * type-error result and skips the typed check.
 */
namespace Renlarex.Shared.Validation
{
    public abstract class Validator<T> : Validator
    {
        protected abstract void Validate(T value, ValidationResults results);

        public new ValidationResults Validate(T value)
        {
            var results = new ValidationResults();
            Validate(value, results);
            return results;
        }

        protected override void Validate(object value, ValidationResults results)
        {
            if (!(value is T))
            {
                results.Add(new ValidationResult("Ungültiger Datentyp.", this, value));
                return;
            }
            Validate((T) value, results);
        }
    }
}

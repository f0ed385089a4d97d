/*
 * Base for validators: the public Validate creates an empty result set, lets the subclass fill it,
 * and returns it.
 */
namespace Renlarex.Shared.Validation
{
    public abstract class Validator
    {
        protected abstract void Validate(object value, ValidationResults results);

        public ValidationResults Validate(object value)
        {
            var results = new ValidationResults();
            Validate(value, results);
            return results;
        }
    }
}

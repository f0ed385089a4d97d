/*
 * Holds one validation failure: its message, the validator that reported it and the value that
 * failed.
 */
namespace Renlarex.Shared.Validation
{
    public class ValidationResult
    {
        public ValidationResult(string message, Validator validator, object value)
        {
            Message = message;
            Validator = validator;
            Value = value;
        }

        public string Message { get; set; }

        public Validator Validator { get; set; }

        public object Value { get; set; }
    }
}

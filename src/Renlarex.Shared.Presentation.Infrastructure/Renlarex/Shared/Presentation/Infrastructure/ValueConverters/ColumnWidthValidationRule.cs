using System.Globalization;
using System.Windows.Controls;

namespace Renlarex.Shared.Presentation.Infrastructure.ValueConverters
{
    /// <summary>
    /// Accepts a column count or width typed as text: empty, or a whole number from 0 to
    /// Int16.MaxValue (the value is stored as Int16).
    /// </summary>
    public class ColumnWidthValidationRule : ValidationRule
    {
        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            var text = value as string;
            if (string.IsNullOrWhiteSpace(text))
                return ValidationResult.ValidResult;

            short number;
            if (short.TryParse(text.Trim(), NumberStyles.Integer, cultureInfo, out number) && number >= 0)
                return ValidationResult.ValidResult;

            return new ValidationResult(false, "Bitte geben Sie eine ganze Zahl ab 0 ein.");
        }
    }
}

using System;
using System.Globalization;
using System.Windows.Data;

namespace Renlarex.Shared.ControlCenter.Export
{
    /// <summary>
    /// Summary description for EnumBoolConverter.
    /// </summary>
    internal class EnumBoolConverter : IValueConverter
    {
        /// <summary>
        /// Converts the specified value.
        /// </summary>
        /// <param name="value">The value.</param>
        /// <param name="targetType">The target type.</param>
        /// <param name="parameter">The parameter.</param>
        /// <param name="culture">The culture.</param>
        /// <returns></returns>
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // UnsetValue tells the binding to fall back to its default instead of showing a wrong
            // checked state.
            if (value == null)
            {
                return System.Windows.DependencyProperty.UnsetValue;
            }

            // The converter parameter must be a string naming an enum member; any other parameter
            // type makes this cast throw.
            var parameterString = (string)parameter;

            if (string.IsNullOrEmpty(parameterString))
            {
                return System.Windows.DependencyProperty.UnsetValue;
            }

            // A value with no matching enum member, such as an undefined numeric value, yields
            // UnsetValue rather than false.
            if (!Enum.IsDefined(value.GetType(), value))
            {
                return System.Windows.DependencyProperty.UnsetValue;
            }

            // Parse throws if the parameter names no member of the value's enum type.
            var parameterValue = Enum.Parse(value.GetType(), parameterString);

            // Returns true only for the radio button or check box whose parameter names the
            // current value.
            return parameterValue.Equals(value);
        }

        /// <summary>
        /// Converts the back.
        /// </summary>
        /// <param name="value">The value.</param>
        /// <param name="targetType">The target type.</param>
        /// <param name="parameter">The parameter.</param>
        /// <param name="culture">The culture.</param>
        /// <returns></returns>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            // Only the checked control writes back; an unchecked one leaves the source alone.
            if (!true.Equals(value))
            {
                return Binding.DoNothing;
            }

            // Any parse failure leaves UnsetValue, so the binding keeps the source unchanged
            // instead of throwing.
            object result = System.Windows.DependencyProperty.UnsetValue;
            try
            {
                string parameterString = (string)parameter;
                // The checked control's parameter becomes the new enum value.
                result = Enum.Parse(targetType, parameterString);
            }
            catch (Exception)
            {
                // ignored
            }

            return result;
        }
    }
}

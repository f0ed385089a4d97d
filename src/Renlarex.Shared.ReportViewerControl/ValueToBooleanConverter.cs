/*
 * Provides XAML value converters that turn a bound value into a boolean-like result, with optional
 * inversion given as the converter parameter. ValueToBooleanConverter compares the value with a
 * target and passes the outcome to BooleanConverterTools, which swaps the true and false results
 * when the Inverted option is given.
 */
using System;
using System.Globalization;
using System.Windows;
using System.Windows.Data;
using System.Windows.Markup;

namespace Renlarex.Shared.ReportViewerControl
{
    public class ValueToBooleanConverter : MarkupExtension, IValueConverter
    {
        public override object ProvideValue(IServiceProvider serviceProvider)
        {
            return this;
        }

        public object TrueValue { get; set; }

        /// <summary>
        /// A parameter that is not a ConverterOptions acts as the comparison target, replacing
        /// TrueValue when non-null, and is then cleared so it is not read as an option. Example:
        /// value "A" with parameter "A" gives true; TrueValue "A" with parameter Inverted gives
        /// false.
        /// </summary>
        public object Convert(object value, Type targetType, object parameter, CultureInfo culture)
        {
            object trueValue = TrueValue;

            if (!(parameter is ConverterOptions))
            {
                trueValue = parameter ?? trueValue;
                parameter = null;
            }

            bool b = object.ReferenceEquals(value, trueValue);

            // Equals runs on value, or on trueValue when value is null; the case where both are
            // null already matched by reference.
            if (!b)
            {
                if (value != null)
                {
                    b = value.Equals(trueValue);
                }
                else if (trueValue != null)
                {
                    b = trueValue.Equals(null);
                }
            }

            return BooleanConverterTools.Convert(b, parameter);
        }

        /// <summary>
        /// One-way only: UnsetValue tells the binding that no value is written back.
        /// </summary>
        public object ConvertBack(object value, Type targetType, object parameter, CultureInfo culture)
        {
            return DependencyProperty.UnsetValue;
        }
    }

    internal class ConverterInvertedOption : MarkupExtension
    {
        public override object ProvideValue(IServiceProvider serviceProvider)
        {
            return ConverterOptions.Inverted;
        }
    }

    public static class BooleanConverterTools
    {
        public static object Convert(object value, object parameter)
        {
            return Convert(value, parameter, false, true);
        }

        public static object Convert(object value, object parameter, object falseValue, object trueValue)
        {
            // Any parameter that is not a ConverterOptions counts as None, and a non-bool value
            // always yields falseValue after any swap.
            ConverterOptions options = parameter as ConverterOptions? ?? ConverterOptions.None;

            if (options.HasFlag(ConverterOptions.Inverted))
            {
                var temp = falseValue;
                falseValue = trueValue;
                trueValue = temp;
            }

            if ((value is bool) && ((bool) value))
            {
                return trueValue;
            }

            return falseValue;
        }
    }
}

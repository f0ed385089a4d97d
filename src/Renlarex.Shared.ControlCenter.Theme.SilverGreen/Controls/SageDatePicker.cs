using System;
using System.Windows;
using System.Windows.Controls;

namespace Renlarex.Shared.ControlCenter.Theme.SilverGreen.Controls
{
    /// <summary>
    /// Date picker of the theme. Used as a filter it also carries the comparison operator of the
    /// filter next to the date.
    /// </summary>
    public class SageDatePicker : DatePicker
    {
        public enum DatePickerUsage
        {
            Standard,
            Filter
        }

        public enum FilterOperator
        {
            Equal,
            NotEqual,
            LessThan,
            LessThanOrEqual,
            GreaterThan,
            GreaterThanOrEqual
        }

        public static readonly DependencyProperty UsageProperty =
            DependencyProperty.Register("Usage", typeof(DatePickerUsage), typeof(SageDatePicker), new PropertyMetadata(DatePickerUsage.Standard));

        public static readonly DependencyProperty OperatorProperty =
            DependencyProperty.Register("Operator", typeof(FilterOperator), typeof(SageDatePicker), new PropertyMetadata(FilterOperator.Equal));

        public DatePickerUsage Usage
        {
            get { return (DatePickerUsage)GetValue(UsageProperty); }
            set { SetValue(UsageProperty, value); }
        }

        public FilterOperator Operator
        {
            get { return (FilterOperator)GetValue(OperatorProperty); }
            set { SetValue(OperatorProperty, value); }
        }

        /// <summary>
        /// Sets the operator and the date. A value that is no date leaves the date empty.
        /// </summary>
        public void SetDate(FilterOperator filterOperator, object value)
        {
            Operator = filterOperator;

            DateTime date;
            if (value is DateTime)
                SelectedDate = (DateTime)value;
            else if (value != null && DateTime.TryParse(value.ToString(), out date))
                SelectedDate = date;
            else
                SelectedDate = null;
        }
    }
}

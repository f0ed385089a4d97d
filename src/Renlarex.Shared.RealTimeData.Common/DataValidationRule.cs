using System;
using System.Globalization;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Data;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Checks the text of an input control against the data type of the field it edits. The data
    /// type and the field's comma (decimal) separator come from bindings that are evaluated against
    /// the DataContext of the bound control each time a value is checked.
    /// </summary>
    public class DataValidationRule : ValidationRule
    {
        private const string _invalidValueMessage = "Bitte geben Sie einen gültigen Wert ein.";

        /// <summary>
        /// The kind of control whose text is checked (e.g. "TextBox").
        /// </summary>
        public string ControlType { get; set; }

        /// <summary>
        /// Binding to the data type (DataTypeSimple, DataTypeExtended, DataTypeDataRecord or
        /// DataTypeBusinessProcessParameter); without one, every value is valid.
        /// </summary>
        public BindingBase DataTypeObjectBinding { get; set; }

        /// <summary>
        /// Binding to the decimal separator the field uses; without one, the current culture's.
        /// </summary>
        public BindingBase CommaSeparatorObjectBinding { get; set; }

        public override ValidationResult Validate(object value, CultureInfo cultureInfo)
        {
            return Validate(value, cultureInfo, (BindingExpressionBase)null);
        }

        public override ValidationResult Validate(object value, CultureInfo cultureInfo, BindingExpressionBase owner)
        {
            var target = owner != null ? owner.Target as FrameworkElement : null;
            object dataType = Evaluate(DataTypeObjectBinding, target);
            string separator = Evaluate(CommaSeparatorObjectBinding, target) as string;
            string text = value == null ? null : value.ToString();

            if (!String.IsNullOrEmpty(separator) && text != null)
                text = text.Replace(separator, CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator);

            bool valid = true;
            if (dataType is Enumerations.DataTypeSimple)
                valid = ValidateDataType.Validate(text, (Enumerations.DataTypeSimple)dataType, true);
            else if (dataType is Enumerations.DataTypeExtended)
                valid = ValidateDataType.Validate(text, (Enumerations.DataTypeExtended)dataType, true);
            else if (dataType is Enumerations.DataTypeDataRecord)
                valid = ValidateDataType.Validate(text, (Enumerations.DataTypeDataRecord)dataType, true);
            else if (dataType is Enumerations.DataTypeBusinessProcessParameter)
                valid = ValidateDataType.Validate(text, (Enumerations.DataTypeBusinessProcessParameter)dataType, true);

            return valid ? ValidationResult.ValidResult : new ValidationResult(false, _invalidValueMessage);
        }

        private static object Evaluate(BindingBase binding, FrameworkElement target)
        {
            if (binding == null || target == null)
                return null;
            var holder = new FrameworkElement { DataContext = target.DataContext };
            holder.SetBinding(FrameworkElement.TagProperty, binding);
            object result = holder.Tag;
            BindingOperations.ClearBinding(holder, FrameworkElement.TagProperty);
            return result;
        }
    }
}

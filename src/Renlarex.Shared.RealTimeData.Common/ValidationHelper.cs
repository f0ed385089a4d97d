namespace Renlarex.Shared.RealTimeData.Common
{
    #region Using

    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.IO;
    using System.Linq;

    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.Properties;
    using static Renlarex.Shared.RealTimeData.Common.Enumerations;

    using System.Xml;

    using Renlarex.Core.Data;
    using Renlarex.Core.Tools;

    using Renlarex.Shared.RealTimeData.Common.Utilities;
    using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

    #endregion Using

    /// <summary>
    ///  Helper class for all validation
    /// </summary>
    public static partial class ValidationHelper
    {
        #region Public Methods

        #region Validation using Strings

        /// <summary>set Method for null Validation on DataContainer type
        /// </summary>
        /// <param name="propertyName">
        /// property name for exception
        /// </param>
        /// <param name="value">
        /// value to be verified
        /// </param>
        public static void NullValidation(string propertyName, string value)
        {
            // Both null and the empty string count as missing here, so a caller can never pass an
            // empty string through a mandatory check.
            if (string.IsNullOrEmpty(value))
            {
                throw new ValidationNullException(propertyName);
            }
        }

        /// <summary>
        /// set Method for Not null Validation on DataContainer type
        /// </summary>
        /// <param name="propertyName">
        /// property name for exception
        /// </param>
        /// <param name="value">
        /// value to be verified
        /// </param>
        public static void NotNullValidation(string propertyName, string value)
        {
            // This is the inverse of NullValidation: any non-empty value fails, and null or empty
            // passes.
            if (!string.IsNullOrEmpty(value))
            {
                throw new ValidationException(propertyName, value, string.Format(Resources.Error_NotNullValidation, propertyName));
            }
        }

        /// <summary>
        /// set Method for StringLength Validation on DataContainer type
        /// </summary>
        /// <param name="propertyName">
        /// property name for exception
        /// </param>
        /// <param name="value">
        /// value to be verified
        /// </param>
        /// <param name="maxLength">
        /// the max length a string is being validated for
        /// </param>
        public static void StringLengthValidation(string propertyName, string value, int maxLength)
        {
            // A null value passes the length check, so callers that need presence must call
            // NullValidation as well. The limit is inclusive: with maxLength 50, a 50-character
            // value passes and a 51-character value throws.
            if (value != null && value.Length > maxLength)
            {
                throw new ValidationLengthOverflowException(propertyName, value, maxLength);
            }
        }

        /// <summary>
        /// Validates the given Value according to the provided DataField information.
        /// </summary>
        public static void ValidateRequestData(DataContainer data, DataFieldObjectBase field, MacroHandler mh, Dictionary<string, object> mandatoryExceptions)
        {
            // Each data type is turned into a string the same way before checking, so that the
            // mandatory check, the type check, the range checks and the value-list checks all see
            // one format. Null, DBNull and values whose ToString is empty all become the empty
            // string.
            string value;
            switch (field.DataType)
            {
                case DataTypeDataRecord.Integer:
                case DataTypeDataRecord.Duration:
                case DataTypeDataRecord.IndexedString:
                case DataTypeDataRecord.IndexedImage:
                    // Integer-like types go through Convert.ToInt32 first, so a stored value
                    // outside the Int32 range throws here, before any validation message can be
                    // built.
                    value = (data[field.Name] == null || data[field.Name] is DBNull) ? string.Empty :
                                (string.IsNullOrEmpty(data[field.Name].ToString()) ? string.Empty : Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.Convert(Convert.ToInt32(data[field.Name]), DataTypeDataRecord.String, false).ToString());
                    break;

                case DataTypeDataRecord.Decimal:
                case DataTypeDataRecord.Currency:
                    value = (data[field.Name] == null || data[field.Name] is DBNull) ? string.Empty :
                                (string.IsNullOrEmpty(data[field.Name].ToString()) ? string.Empty : Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.Convert(Convert.ToDecimal(data[field.Name]), DataTypeDataRecord.String, false).ToString());
                    break;

                // Dates are read through GetValue<DateTime>, not through the raw indexer, and are
                // then formatted by the shared conversion routine.
                case DataTypeDataRecord.Date:
                case DataTypeDataRecord.DateTime:
                    value = (data[field.Name] == null || data[field.Name] is DBNull) ? string.Empty :
                                (string.IsNullOrEmpty(data[field.Name].ToString()) ? string.Empty : Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.Convert(data.GetValue<DateTime>(field.Name), DataTypeDataRecord.String, false).ToString());
                    break;

                // Boolean fields skip every check, including the mandatory one, so a mandatory
                // boolean can never fail here.
                case DataTypeDataRecord.Boolean:
                    return;

                // Other types are formatted with the invariant culture, so the later parsing and
                // comparison does not depend on the thread culture.
                default:
                    value = (data[field.Name] == null || data[field.Name] is DBNull) ? string.Empty :
                                (string.IsNullOrEmpty(data[field.Name].ToString()) ? string.Empty : Convert.ToString(data[field.Name], CultureInfo.InvariantCulture));
                    break;
            }

            // A value made only of whitespace counts as missing for mandatory fields. It is still
            // non-empty, though, so it goes on to the type and range checks below.
            if (field.IsMandatory && string.IsNullOrWhiteSpace(value))
            {
                // Field names listed as keys in mandatoryExceptions are excused from the mandatory
                // rule only. A null dictionary excuses nothing.
                if (mandatoryExceptions == null || !mandatoryExceptions.ContainsKey(field.Name))
                {
                    throw new ValidationException(field.Name, value, Resources.Error_Mandatory);
                }
            }

            // An empty optional value stops validation here. Without this, the type, range and
            // value-list checks below would reject a blank field that is allowed to be blank.
            if (string.IsNullOrEmpty(value))
            {
                return;
            }

            // The type check runs before the min, max and value-list comparisons, because those
            // comparisons parse the value and would otherwise throw parse errors instead of a
            // validation message.
            if (!Renlarex.Shared.RealTimeData.Common.Utilities.ValidateDataType.Validate(value, field.DataType, false))
            {
                throw new ValidationException("Value", value, string.Format(Resources.Error_InvalidChars));
            }

            // MinValue and MaxValue are stored as strings and parsed by CompareValues according to
            // the field's data type. An empty bound means there is no limit on that side.
            if (!string.IsNullOrEmpty(field.MinValue))
            {
                // check validity of MinValue M
                CompareValues(field.Title, Convert.ToInt32(field.DataType), value, field.MinValue, ComparerEnum.CompareGreaterEqual, field.ValidationExpressionMessage);
            }
            // Both bounds are inclusive: the minimum uses greater-or-equal and the maximum uses
            // less-or-equal.
            if (!string.IsNullOrEmpty(field.MaxValue))
            {
                // check validity of MaxValue M
                CompareValues(field.Title, Convert.ToInt32(field.DataType), value, field.MaxValue, ComparerEnum.CompareLessEqual, field.ValidationExpressionMessage);
            }
            // check validity of KeyField M
            CheckValueList(field.Title, Convert.ToInt32(field.DataType), value, field.ValueList, field.ValidationExpressionMessage);

            // The custom expression runs last, and only when a MacroHandler is supplied. Without a
            // handler, the expression is skipped silently.
            if (mh != null && !string.IsNullOrEmpty(field.ValidationExpression))
            {
                // Every failure is wrapped so that callers only ever see ValidationException. That
                // includes the false-result exception thrown inside this block, which is caught
                // and rethrown with the same message.
                try
                {
                    // The second argument is the field name with a resource suffix appended; it
                    // names this expression when the handler runs it.
                    var validationResult = mh.ExecuteExpression(field.ValidationExpression, field.Name + Resources.Ext_ValidationExpression);
                    if (!validationResult)
                    {
                        throw new ValidationException(field.Name, value, field.ValidationExpressionMessage);
                    }
                }
                catch (Exception ex)
                {
                    throw new ValidationException(field.Name, value, ex.Message);
                }
            }
        }

        /// <summary>
        /// Validates the given Name  for
        /// those naming conventions which are identical in the whole RENLAREX programme landscape.<br />
        /// Beside general checks like a specific maximum length the name must not be <c>null</c>
        /// or an empty string. <b>Note:</b> if strings provided are smaller,
        /// they simply are ignored.
        /// </summary>
        /// <param name="propertyName">Name of the property which is validated for logging reasons</param>
        /// <param name="value">
        /// name of the renlarex object
        /// </param>
        /// <param name="isMandatory">mandatory flag that is checked</param>
        public static void ValidateName(string propertyName, string value, bool isMandatory)
        {
            // When the name is not mandatory, null or empty passes, because both of the checks
            // below return early on those values.
            if (isMandatory)
            {
                NullValidation(propertyName, value);
            }
            // Names are limited to 50 characters; a 50-character name passes and a 51-character
            // name fails.
            StringLengthValidation(propertyName, value, 50);
            ValidateNameChars(propertyName, value);
        }

        /// <summary>
        /// Validates mandatory Renlarex Reference object.<br />Only the name of the reference is validated; it is mandatory,
        /// must not exceed 50 chars and has to fit the naming conventions.
        /// </summary>
        /// <param name="partnerIdPropertyName">Name of the partner Id property which is validated for logging reasons</param>
        /// <param name="partnerIdValue">Partner Id value</param>
        /// <param name="packageIdPropertyName">Name of the package Id property which is validated for logging reasons</param>
        /// <param name="packageIdValue">Package Id value</param>
        /// <param name="namePropertyName">Name of the package name property which is validated for logging reasons</param>
        /// <param name="nameValue">Package name value</param>
        public static void ValidateReference(string partnerIdPropertyName, string partnerIdValue, string packageIdPropertyName, string packageIdValue, string namePropertyName, string nameValue)
        {
            // Only the name is checked here. The partner and package ids are accepted without any
            // check in this method.
            ValidateName(namePropertyName, nameValue, true);
        }

        /// <summary>
        /// Validates optional Renlarex Reference object.<br />If any of partner id, package id or name is not empty,
        /// the name is validated as mandatory. Throws also exceptions if the name exceeds 50.
        /// </summary>
        /// <param name="partnerIdPropertyName">Name of the partner Id property which is validated for logging reasons</param>
        /// <param name="partnerIdValue">Partner Id value</param>
        /// <param name="packageIdPropertyName">Name of the package Id property which is validated for logging reasons</param>
        /// <param name="packageIdValue">Package Id value</param>
        /// <param name="namePropertyName">Name of the package name property which is validated for logging reasons</param>
        /// <param name="nameValue">Package name value</param>
        public static void ValidateOptionalReference(string partnerIdPropertyName, string partnerIdValue, string packageIdPropertyName, string packageIdValue, string namePropertyName, string nameValue)
        {
            // If any one of the three parts is filled in, the name becomes mandatory, so a
            // reference with an id but no name is rejected.
            if (!string.IsNullOrEmpty(partnerIdValue) || !string.IsNullOrEmpty(packageIdValue) || !string.IsNullOrEmpty(nameValue))
            {
                // When all three parts are empty, the reference counts as absent and passes.
                ValidateName(namePropertyName, nameValue, true); // throws exception
            }
        }

        /// <summary>
        /// Validates forbidden Renlarex Reference object.<br /> Because we require that all fields are empty
        /// we throw exceptions if any of these three is not empty.
        /// </summary>
        /// <param name="partnerIdPropertyName">Name of the partner Id property which is validated for logging reasons</param>
        /// <param name="partnerIdValue">Partner Id value</param>
        /// <param name="packageIdPropertyName">Name of the package Id property which is validated for logging reasons</param>
        /// <param name="packageIdValue">Package Id value</param>
        /// <param name="namePropertyName">Name of the package name property which is validated for logging reasons</param>
        /// <param name="nameValue">Package name value</param>
        public static void ValidateForbiddenReference(string partnerIdPropertyName, string partnerIdValue, string packageIdPropertyName, string packageIdValue, string namePropertyName, string nameValue)
        {
            // The exception is reported against the partner id property, even when only the
            // package id or the name is set.
            if (!string.IsNullOrEmpty(partnerIdValue) || !string.IsNullOrEmpty(packageIdValue) || !string.IsNullOrEmpty(nameValue))
            {
                // throws always exception
                throw new ValidationException(partnerIdPropertyName, partnerIdValue, string.Format(Resources.Error_FieldsHaveToBeEmpty, partnerIdPropertyName, packageIdPropertyName, namePropertyName));
            }
        }

        /// <summary>
        /// Validates solution name of the given Renlarex Reference object (partnerId and packageId).
        /// Hereby we assume that the name will be validated in another method!
        /// </summary>
        /// <param name="partnerIdPropertyName">Name of the partner Id property which is validated for logging reasons</param>
        /// <param name="partnerIdValue">Partner Id value</param>
        /// <param name="packageIdPropertyName">Name of the package Id property which is validated for logging reasons</param>
        /// <param name="packageIdValue">Package Id value</param>
        public static void ValidateSolutionReference(string partnerIdPropertyName, string partnerIdValue, string packageIdPropertyName, string packageIdValue)
        {
            // validate solution only, if we have at least one package related info
            if (!string.IsNullOrEmpty(partnerIdValue) || !string.IsNullOrEmpty(packageIdValue))
            {
                // The partner id must be present and at most 10 characters. Its characters are not
                // checked, while the package id gets the full name rules.
                NullValidation(partnerIdPropertyName, partnerIdValue);
                StringLengthValidation(partnerIdPropertyName, partnerIdValue, 10);
                ValidateName(packageIdPropertyName, packageIdValue, true);
            }
        }

        /// <summary>
        /// Validates if the given value fits Renlarex reference conventions without containing any weird chars.
        /// An exception is raised if the value does not fit. If the given value is null or an empty string we simply
        /// return because the string content validation is done elsewhere.
        /// </summary>
        /// <param name="propertyName">Name of the property that is validated - needed for exception throwing</param>
        /// <param name="value">Value that should be validated</param>
        public static void ValidateNameChars(string propertyName, string value)
        {
            // Presence is enforced elsewhere, so null and empty pass here.
            if (String.IsNullOrEmpty(value))
            {
                return;
            }

            // 1. First char MUST be a letter
            if (!Char.IsLetter(value[0]))
            {
                // Char.IsLetter accepts Unicode letters, not just ASCII, so a name starting with
                // an accented letter passes.
                throw new ValidationException(propertyName, value, String.Format(Resources.Error_InvalidCharValue, propertyName));
            }

            // 2. The rest of the string must either be a letter or a digit. Also underscore is allowed.
            if (value.ToCharArray()
                .Where(item => item != '_')
                .Any(item => !Char.IsLetterOrDigit(item)))
            {
                throw new ValidationInvalidCharsException(propertyName, value);
            }
        }

        #endregion Validation using Strings

        #region Validation using int

        /// <summary>
        /// Validates that a given value is greater than zero.
        /// </summary>
        /// <param name="propertyName">
        /// property name for exception
        /// </param>
        /// <param name="value">
        /// value to be verified
        /// </param>
        public static void ValidateGreaterThanZeroValue(string propertyName, int value)
        {
            // Zero is rejected here, unlike ValidateNegativeValue, which allows it.
            if (value <= 0)
            {
                throw new ValidationValueZeroOrNegativeException(propertyName, value);
            }
        }

        /// <summary>
        /// Validates that a given value is not negative.
        /// </summary>
        /// <param name="propertyName">
        /// Name of the property with which the information can be identified in a potential exception report.
        /// </param>
        /// <param name="value">Value that should be tested for its numeric value.</param>
        public static void ValidateNegativeValue(string propertyName, int value)
        {
            if (value < 0)
            {
                throw new ValidationValueNegativeException(propertyName, value);
            }
        }

        /// <summary>
        /// Checks whether a given int value is in a given range having minValue and maxValue as the static range.
        /// </summary>
        /// <param name="propertyName">The property Name.</param>
        /// <param name="value"> Value.</param>
        /// <param name="minValue">The min Value.</param>
        /// <param name="maxValue">The Max Value.</param>
        public static void ValidateRange(string propertyName, int value, int minValue, int maxValue)
        {
            // Both bounds are inclusive: with the range 1 to 10, both 1 and 10 pass. If minValue
            // is greater than maxValue, every value fails.
            if (value < minValue || value > maxValue)
            {
                throw new ValidationOutOfRangeException(propertyName, value, minValue, maxValue);
            }
        }

        /// <summary>
        /// Checks that the given type is an enum and the given value is a valid entry of the given enum.
        /// </summary>
        /// <param name="propertyName">Name of the property</param>
        /// <param name="enumType">type of the object that should be analized, and should be the underlying type od the given value</param>
        /// <param name="value">given value</param>
        public static void ValidateEnum(string propertyName, Type enumType, object value)
        {
            // The type must be an enum before Enum.IsDefined is called.
            if (!enumType.IsEnum)
            {
                throw new ValidationException(propertyName, value, Renlarex.Shared.RealTimeData.Common.Properties.Resources.Error_TypeRequired);
            }

            // Enum.IsDefined requires the value to be a defined member name or a value of the
            // enum's underlying type, so an int for a long-based enum throws instead of returning
            // false. Flag combinations that are not themselves defined are reported as invalid.
            if (!Enum.IsDefined(enumType, value))
            {
                throw new ValidationException(propertyName, value, string.Format(Renlarex.Shared.RealTimeData.Common.Properties.Resources.Error_InvalidEnumEntry, value, enumType.FullName));
            }
        }

        /// <summary>
        /// Validates two fields related to an assembly and its class owner that is responsible for further functionality.
        /// </summary>
        /// <param name="propertyNameAssembly">Name of the property related to the assembly</param>
        /// <param name="valueAssembly">value of the given assembly</param>
        /// <param name="propertyNameClass">Name of the property related to the class</param>
        /// <param name="valueClass">value of the given class</param>
        public static void ValidateAssemblyAndClass(string propertyNameAssembly, string valueAssembly, string propertyNameClass, string valueClass)
        {
            // The assembly and the class must be given together. The first two checks reject the
            // case where only one of them is set.
            if (!string.IsNullOrEmpty(valueAssembly) && string.IsNullOrEmpty(valueClass))
            {
                throw new ValidationException(propertyNameClass, string.Empty, Resources.Error_MissingClassName);
            }

            if (string.IsNullOrEmpty(valueAssembly) && !string.IsNullOrEmpty(valueClass))
            {
                throw new ValidationException(propertyNameAssembly, string.Empty, Resources.Error_MissingAssemblyName);
            }

            // An assembly must be a file name ending in .dll, compared without regard to case.
            if (!string.IsNullOrEmpty(valueAssembly))
            {
                // Assembly and class are both set
                ValidateFilename(propertyNameAssembly, valueAssembly, "dll", false);
            }

            // Only spaces are rejected in the class name; no other character checks are made.
            if (!string.IsNullOrEmpty(valueClass) && valueClass.Contains(" "))
            {
                throw new ValidationException(propertyNameClass, string.Empty, Resources.Error_ClassNameCannotHaveBlanks);
            }
        }

        /// <summary>
        /// Validates three fields related to an assembly and its class owner that is responsible for further functionality.
        /// </summary>
        /// <param name="propertyNameAssembly">Name of the property related to the assembly</param>
        /// <param name="valueAssembly">value of the given assembly</param>
        /// <param name="propertyNameClass">Name of the property related to the class</param>
        /// <param name="valueClass">value of the given class</param>
        /// <param name="propertyNameParameter">Name of the property related to the parameter</param>
        /// <param name="valueParameter">value of the given parameter</param>
        public static void ValidateAssemblyAndClassAndParameter(string propertyNameAssembly, string valueAssembly, string propertyNameClass, string valueClass, string propertyNameParameter, string valueParameter)
        {
            // The parameter is tied to the class: a class with no parameter is rejected just as
            // firmly as a parameter with no class. So every class set here must come with a
            // parameter.
            ValidateAssemblyAndClass(propertyNameAssembly, valueAssembly, propertyNameClass, valueClass);
            if (!string.IsNullOrEmpty(valueParameter) && string.IsNullOrEmpty(valueClass))
            {
                throw new ValidationException(propertyNameParameter, string.Empty, Resources.Error_ParameterMissingClassName);
            }

            if (string.IsNullOrEmpty(valueParameter) && !string.IsNullOrEmpty(valueClass))
            {
                throw new ValidationException(propertyNameParameter, string.Empty, Resources.Error_ClassNameMissingParameter);
            }
        }

        /// <summary>
        /// Validates a given file name if it
        ///     a) is really not null/which has at least one entry/
        ///     b) does not contain wrong chars
        ///     c) if the given file has the expected extension
        /// An exception will be thrown if any check fails
        /// </summary>
        /// <param name="propertyName">Name of the property that is validated - needed for exception thrownotherwise</param>
        /// <param name="fileName">Filename to be checked</param>
        /// <param name="requiredExtension">If set the provided extension is compared with the file extension (points will be ignored on both sides)
        /// If null or empty, the extension check will be ignored!
        /// </param>
        /// <param name="checkExisting">Not evaluated here; whether the file exists needs to be checked where the file is used</param>
        public static void ValidateFilename(string propertyName, string fileName, string requiredExtension, bool checkExisting)
        {
            // A missing file name always throws here, so the IsNullOrEmpty guard below always
            // finds a value.
            NullValidation(propertyName, fileName);

            string unescapedFilename = fileName;
            if (!string.IsNullOrEmpty(unescapedFilename))
            {
                ValidateFilenameChars(propertyName, unescapedFilename);
            }

            // Check for correct file type
            if (!string.IsNullOrEmpty(requiredExtension))
            {
                // Path.GetExtension returns the extension with its leading dot, for example ".dll"
                // for "a.dll", so the required extension is given a dot below to match.
                string extension = Path.GetExtension(fileName);

                if (!requiredExtension.StartsWith("."))
                {
                    // "dll" and ".dll" are treated the same; both become ".dll".
                    requiredExtension = requiredExtension.Insert(0, ".");
                }

                // A file with no extension always fails when an extension is required.
                if (string.IsNullOrEmpty(extension) || !extension.EqualsIgnCase(requiredExtension))
                {
                    throw new ValidationException(propertyName, fileName, String.Format(Resources.Error_WrongOrMissingFileExtension, requiredExtension.ToUpper()));
                }
            }
        }

        #endregion Validation using int

        #region Validation using string and Type

        /// <summary>
        /// Validates the given DataType according to the provided DataRecordDataFieldValueObject class information.
        /// </summary>
        /// <param name="propertyName">
        /// property name for exception
        /// </param>
        /// <param name="dataType">
        /// dataType the value should match
        /// </param>
        /// <param name="value">
        /// value to be validated
        /// </param>
        /// <param name="decimalPlaces">
        /// maximum number of decimal places allowed
        /// </param>
        /// <param name="maxLength">
        /// maximum length of value for type string
        /// </param>
        public static void ValidateDataType(string propertyName, int dataType, string value, int decimalPlaces, int maxLength)
        {
            try
            {
                // Empty input is not a type error here; presence is checked elsewhere.
                if (string.IsNullOrEmpty(value))
                {
                    return; //Method below throws error for empty string, which we don't want
                }

                // A leading '=' marks a formula whose value has not been worked out yet, so its
                // type cannot be checked until then.
                if (!string.IsNullOrEmpty(value) && value.StartsWith("="))
                {
                    return; //it's a calculated field where the value has not yet been calculated -> ignore this!
                }

                // Parse failures from XmlConvert are caught below and reported as
                // ValidationException with the parser's message.
                switch (dataType)
                {
                    // The Any type with a non-empty value always fails here, reported as a null
                    // exception.
                    case (int)DataTypeDataRecord.Any:
                        throw new ValidationNullException(propertyName);

                    case (int)DataTypeDataRecord.Boolean:
                        // "-1" is accepted as true without parsing.
                        if (value.Equals("-1"))
                        {
                            return;
                        }

                        // "1" is replaced by a blank, which XmlConvert.ToBoolean rejects, so "1"
                        // is reported as invalid even though XML Schema allows it.
                        if (value.Equals("1"))
                        {
                            value = " ";
                        }
                        // XmlConvert accepts only the XML Schema forms, with surrounding
                        // whitespace trimmed, so "yes" or culture-specific words fail.
                        XmlConvert.ToBoolean(value.ToLower());

                        break;

                    case (int)DataTypeDataRecord.Integer:
                        // XmlConvert parses with invariant rules, so thousands separators or a
                        // comma as the decimal mark fail.
                        XmlConvert.ToInt32(value);

                        break;

                    case (int)DataTypeDataRecord.Decimal:
                    case (int)DataTypeDataRecord.Currency:
                        if (!string.IsNullOrEmpty(value))
                        {
                            // A value such as ".5" is rejected; it must be written "0.5".
                            if (value.StartsWith("."))
                            {
                                throw new ValidationException(propertyName, value, Resources.Error_DecimalStartsWithComma);
                            }

                            if (value.Contains("."))
                            {
                                // The digits after the last '.' are counted against decimalPlaces.
                                // For example, "1.234" with 2 places has 3 digits and fails. A
                                // second dot, as in "1.2.3", gets past this count but is rejected
                                // by ToDecimal below.
                                string[] splittedValue = value.Split('.');
                                if (splittedValue.Length > 0 && splittedValue[splittedValue.Length - 1].Length > decimalPlaces)
                                {
                                    throw new ValidationException(propertyName, value, string.Format(Resources.Error_nDecimalPlacesAllowed, decimalPlaces));
                                }
                            }
                        }
                        // The decimal-places count runs before parsing, so "1.234x" with 2 places
                        // fails on the count, not on the parse.
                        XmlConvert.ToDecimal(value);
                        break;
                    
                    case (int) DataTypeDataRecord.Date:
                        // XmlConvert.ToDateTime with a custom format requires an exact match, for
                        // example "2020-01-31". Any time part makes the value fail as a Date.
                        XmlConvert.ToDateTime(value, "yyyy'-'MM'-'dd");
                        break;

                    case (int) DataTypeDataRecord.String:
                        // A maxLength of zero or less means no length limit. The same rule applies
                        // to every string-like type below.
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);
                        break;

                    case (int)DataTypeDataRecord.DateTime:
                        // The value must have seconds and no fraction or time zone, for example
                        // "2020-01-31T13:05:00".
                        XmlConvert.ToDateTime(value, "yyyy'-'MM'-'dd'T'HH':'mm':'ss");

                        break;

                    case (int)DataTypeDataRecord.Time:
                        // The time must be in 24-hour form with seconds, for example "13:05:00".
                        XmlConvert.ToDateTime(value, "HH:mm:ss");

                        break;

                    case (int)DataTypeDataRecord.Duration:
                        XmlConvert.ToInt32(value);

                        break;

                    case (int)DataTypeDataRecord.IndexedString:
                    case (int)DataTypeDataRecord.IndexedImage:
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);

                        break;

                    case (int)DataTypeDataRecord.Guid:
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);

                        break;

                    case (int)DataTypeDataRecord.Text:
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);

                        break;

                    case (int)DataTypeDataRecord.LongText:
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);

                        break;

                    case (int)DataTypeDataRecord.Html:
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);

                        break;

                    case (int)DataTypeDataRecord.Xml:
                        if (maxLength <= 0)
                        {
                            break;
                        }
                        StringLengthValidation(propertyName, value, maxLength);

                        break;

                    case (int)DataTypeDataRecord.Serial:
                        if (maxLength > 0)
                        {
                            StringLengthValidation(propertyName, value, maxLength);
                        }

                        break;

                    // Types not listed here, such as Filename, Code and MacroString, get no format
                    // check.
                    default:
                        break;
                }
            }
            catch (Exception validationException)
            {
                // Every failure, including the validation exceptions thrown above, is wrapped
                // again so callers get one exception type carrying propertyName and the raw value.
                throw new ValidationException(propertyName, value, validationException.Message);
            }
        }

        #endregion Validation using string and Type

        #region Compare Values of two variables in addition to a comparer enumeration

        /// <summary>
        /// Compares two values of a given data type using a comparer - an exception is thrown if the comparison is false otherwise (no exception).
        /// </summary>
        /// <param name="propertyName">
        ///  name of the property for reporting reasons (Exceptions)
        /// </param>
        /// <param name="dataType">
        /// Data Type of the actual value and the compare value
        /// </param>
        /// <param name="value">
        /// Value to compare
        /// </param>
        /// <param name="compareValue">
        /// Value to be compared with
        /// </param>
        /// <param name="comparerEnum">
        /// inline comparer enum for comparison
        /// </param>
        public static void CompareValues(string propertyName, int dataType, string value, string compareValue, ComparerEnum comparerEnum)
        {
            // An empty message makes the comparison use the formatted default resource text.
            CompareValues(propertyName, dataType, value, compareValue, comparerEnum, string.Empty);
        }

        /// <summary>
        /// Compares two values of a given data type using a comparer - an exception is thrown if the comparison is false otherwise (no exception).
        /// </summary>
        /// <param name="propertyName">
        ///  name of the property for reporting reasons (Exceptions)
        /// </param>
        /// <param name="dataType">
        /// Data Type of the actual value and the compare value
        /// </param>
        /// <param name="value">
        /// Value to compare
        /// </param>
        /// <param name="compareValue">
        /// Value to be compared with
        /// </param>
        /// <param name="comparerEnum">
        /// inline comparer enum for comparison
        /// </param>
        /// <param name="validationExpressionMessage">
        /// validationExpressionMessage the message for exception
        /// </param>
        public static void CompareValues(string propertyName, int dataType, string value, string compareValue, ComparerEnum comparerEnum, string validationExpressionMessage)
        {
            // Both values are parsed with the rules for the given type. A parse failure throws the
            // parser's own exception; it is not wrapped as a ValidationException here.
            switch (dataType)
            {
                // The Any type and unlisted types are never compared, so their bounds always pass.
                case (int)DataTypeDataRecord.Any:
                    break;

                case (int)DataTypeDataRecord.Boolean:
                    // check if string has value '-1' instead of 'true'
                    if (value.Equals("-1"))
                    {
                        value = "true";
                    }
                    // check if string has value '1' instead of ' '
                    if (value.Equals("1"))
                    {
                        // The value "1" becomes a blank, so the parse below throws. Only "-1" is
                        // turned into true for the value.
                        value = " ";
                    }
                    // check if bool has value '-1' instead of 'true'
                    if (compareValue.Equals("-1"))
                    {
                        compareValue = "true";
                    }
                    // check if string has value '1' instead of ' '
                    if (compareValue.Equals("1"))
                    {
                        // For the compare value, both "-1" and "1" mean true, unlike the value
                        // above.
                        compareValue = "true";
                    }

                    // XmlConvert.ToBoolean accepts only "true", "false", "1" and "0", after
                    // lowercasing.
                    bool boolValue = XmlConvert.ToBoolean(value.ToLower());
                    bool boolCompareValue = XmlConvert.ToBoolean(compareValue.ToLower());

                    CompareBoolValues(propertyName, boolValue, boolCompareValue, comparerEnum, validationExpressionMessage);
                    break;

                case (int)DataTypeDataRecord.Filename:
                case (int)DataTypeDataRecord.Serial:
                case (int)DataTypeDataRecord.String:
                case (int)DataTypeDataRecord.Text:
                case (int)DataTypeDataRecord.Code:
                case (int)DataTypeDataRecord.MacroString:
                    // Strings are compared by ordinal code points, so "B" is less than "a". The
                    // culture argument has no effect on this ordering.
                    CompareStringValues(propertyName, value, compareValue, comparerEnum, validationExpressionMessage);
                    break;

                case (int)DataTypeDataRecord.Integer:
                case (int)DataTypeDataRecord.Duration:
                    // A bound that is not a valid integer throws here, even when the value itself
                    // is valid.
                    int intValue = XmlConvert.ToInt32(value);
                    int intCompareValue = XmlConvert.ToInt32(compareValue);
                    // Integers are widened to decimal for the shared numeric comparison.
                    CompareNumericValues(propertyName, intValue, intCompareValue, comparerEnum, validationExpressionMessage);
                    break;

                case (int)DataTypeDataRecord.Decimal:
                case (int)DataTypeDataRecord.Currency:
                    decimal decimalValue = XmlConvert.ToDecimal(value);
                    decimal decimalCompareValue = XmlConvert.ToDecimal(compareValue);
                    CompareNumericValues(propertyName, decimalValue, decimalCompareValue, comparerEnum, validationExpressionMessage);
                    break;

                case (int)DataTypeDataRecord.Date:
                case (int)DataTypeDataRecord.DateTime:
                    // Dates are parsed leniently with the invariant culture. This differs from the
                    // exact formats used in ValidateDataType.
                    DateTime actualDate = DateTime.Parse(value, CultureInfo.InvariantCulture);
                    DateTime compareDate = DateTime.Parse(compareValue, CultureInfo.InvariantCulture);
                    CompareDatesValues(propertyName, actualDate, compareDate, comparerEnum, validationExpressionMessage);
                    break;
                case (int)DataTypeDataRecord.Time:
                     // Both times parse to the same day, so only the time of day takes part in the
                     // comparison.
                     DateTime actualTime = XmlConvert.ToDateTime(value, "HH:mm:ss");
                    DateTime compareTime = XmlConvert.ToDateTime(compareValue, "HH:mm:ss");
                    CompareDatesValues(propertyName, actualTime, compareTime, comparerEnum,  validationExpressionMessage);
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Compare two provided boolean values using a chosen comparer enum<br />
        /// <b>Note:</b> A FALSE value is smaller than a TRUE!
        /// </summary>
        /// <param name="propertyName">Name of the validated property which is reported in the exception</param>
        /// <param name="value">Value to be compared</param>
        /// <param name="compareValue">Value to compare with</param>
        /// <param name="comparerEnum">Enum, which type of comparision should be done</param>
        /// <param name="validationExpressionMessage">the message type</param>
        private static void CompareBoolValues(string propertyName, bool value, bool compareValue, ComparerEnum comparerEnum, string validationExpressionMessage)
        {
            // Boolean.CompareTo puts false below true, so "greater or equal false" passes for any
            // value.
            int compareResult = value.CompareTo(compareValue);
            CheckCompareException(propertyName, value.ToString(), compareValue.ToString(), comparerEnum, compareResult, validationExpressionMessage);
        }

        /// <summary>
        /// Compare two provided string values using a chosen comparer enum<br />
        /// <b>Note:</b> Ordering is hereby defined as we have lexical orderning currently!
        /// </summary>
        /// <param name="propertyName">Name of the validated property which is reported in the exception</param>
        /// <param name="value">Value to be compared</param>
        /// <param name="compareValue">Value to compare with</param>
        /// <param name="comparerEnum">Enum, which type of comparision should be done</param>
        /// <param name="validationExpressionMessage">the message type</param>
        private static void CompareStringValues(string propertyName, string value, string compareValue, ComparerEnum comparerEnum, string validationExpressionMessage)
        {
            string stringValue = value;
            string stringCompareValue = compareValue;
            int compareResult = string.Compare(stringValue, stringCompareValue, CultureInfo.CurrentCulture, CompareOptions.Ordinal);
            CheckCompareException(propertyName, stringValue, stringCompareValue, comparerEnum, compareResult, validationExpressionMessage);
        }

        /// <summary>
        /// Compare two provided DateTime values using a chosen comparer enum<br />
        /// <b>Note:</b> Ordering is hereby defined as we have ordering in time of the values (in addition to ordering of Bool and String values as well).
        /// </summary>
        /// <param name="propertyName">Name of the validated property which is reported in the exception</param>
        /// <param name="value">Value to be compared</param>
        /// <param name="compareValue">Value to compare with</param>
        /// <param name="comparerEnum">Enum, which type of comparision should be done</param>
        /// <param name="validationExpressionMessage">the message type</param>
        private static void CompareDatesValues(string propertyName, DateTime value, DateTime compareValue, ComparerEnum comparerEnum, string validationExpressionMessage)
        {
            int compareResult = value.CompareTo(compareValue);
            // The messages show only the short date. A DateTime that fails on its time part can
            // therefore show two equal-looking dates.
            CheckCompareException(propertyName, value.ToShortDateString(), compareValue.ToShortDateString(), comparerEnum, compareResult, validationExpressionMessage);
        }

        #region ValueList

        /// <summary>
        /// Check ValueList Property against the Value of a provided DataType
        /// </summary>
        /// <param name="propertyName">
        /// name of the property for reporting reasons (Exceptions)
        /// </param>
        /// <param name="dataType">
        /// Data Type of the actual value and the compare value
        /// </param>
        /// <param name="value">
        /// value to be compared
        /// </param>
        /// <param name="valueList">
        /// Value List to be compared with
        /// </param>
        public static void CheckValueList(string propertyName, int dataType, string value, IndexedList valueList)
        {
            CheckValueList(propertyName, dataType, value, valueList, string.Empty);
        }

        /// <summary>
        /// Check ValueList Property against the Value of a provided DataType
        /// </summary>
        /// <param name="propertyName">
        /// name of the property for reporting reasons (Exceptions)
        /// </param>
        /// <param name="dataType">
        /// Data Type of the actual value and the compare value
        /// </param>
        /// <param name="value">
        /// value to be compared
        /// </param>
        /// <param name="valueList">
        /// Value List to be compared with
        /// </param>
        /// <param name="validationExpressionMessage">
        /// validationExpressionMessage the message
        /// </param>
        public static void CheckValueList(string propertyName, int dataType, string value, IndexedList valueList, string validationExpressionMessage)
        {
            // A null or empty list means any value is allowed.
            if (valueList == null || valueList.Count <= 0)
            {
                return;
            }

            bool validKey = false;

            if (dataType == (int)DataTypeDataRecord.IndexedString)
            {
                // key is an int (index performance optimisation!)
                int valueInt = Convert.ToInt32(value);

                if (valueList.Any(item => valueInt == item.Index))
                {
                    validKey = true;
                }
            }
            else
            {
                // key is treated as a string element
                if (valueList.Any(item => value == item.Value))
                {
                    validKey = true;
                }
            }

            if (!validKey)
            {
                // check parameter for validation expression message
                bool message = false;
                string exceptionMessage = Resources.Error_KeyNotInCollection;
                // A custom message is used exactly as given. Only the default resource text is
                // formatted with the property name.
                if (!string.IsNullOrEmpty(validationExpressionMessage))
                {
                    exceptionMessage = validationExpressionMessage;
                    message = true;
                }

                throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, propertyName));
            }
        }

        #endregion ValueList

        /// <summary>
        /// Compare two provided decimal values using a chosen comparer enum
        /// </summary>
        /// <param name="propertyName">Name of the validated property which is reported in the exception</param>
        /// <param name="value">Value to be compared</param>
        /// <param name="compareValue">Value to compare with</param>
        /// <param name="comparerEnum">Enum, which type of comparision should be done</param>
        /// <param name="validationExpressionMessage">the message type</param>
        private static void CompareNumericValues(string propertyName, decimal value, decimal compareValue, ComparerEnum comparerEnum, string validationExpressionMessage)
        {
            // check parameter for validation expression message
            bool message = false;
            // The default message is formatted with four arguments: the value, the property name,
            // the comparison text and the compare value.
            string exceptionMessage = Resources.Error_ValueNotEqualComparisonValue;
            if (!string.IsNullOrEmpty(validationExpressionMessage))
            {
                exceptionMessage = validationExpressionMessage;
                message = true;
            }

            switch (comparerEnum)
            {
                case ComparerEnum.CompareGreaterThan:
                    // The default branch passes, so an unknown comparer always succeeds.
                    if (value <= compareValue)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_GreaterThanCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareGreaterEqual:
                    if (value < compareValue)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_GreaterEqualCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareEqual:
                    if (value != compareValue)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_EqualCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareLessEqual:
                    if (value > compareValue)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_LessEqualCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareLessThan:
                    if (value >= compareValue)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_LessCv, compareValue));
                    }

                    break;

                default:
                    break;
            }
        }

        /// <summary>
        /// Checks whether a provided int result value of an arbitrary compare is correct regarding the used compare enumeration
        /// </summary>
        /// <param name="propertyName">Name of the property being checked</param>
        /// <param name="value">Value to be compared</param>
        /// <param name="compareValue">The value we user to compare against</param>
        /// <param name="comparerEnum">Which kind of comparison is used</param>
        /// <param name="compareResult">The result of the comparison</param>
        /// <param name="validationExpressionMessage">Message thet also includes the uses Expression</param>
        private static void CheckCompareException(string propertyName, string value, string compareValue, ComparerEnum comparerEnum, int compareResult, string validationExpressionMessage)
        {
            // check parameter for validation expression message
            bool message = false;
            // This is the same message rule as in CompareNumericValues, but it works from a
            // CompareTo-style sign: negative means less than, zero means equal, positive means
            // greater than.
            string exceptionMessage = Resources.Error_ValueNotEqualComparisonValue;
            if (!string.IsNullOrEmpty(validationExpressionMessage))
            {
                exceptionMessage = validationExpressionMessage;
                message = true;
            }

            switch (comparerEnum)
            {
                case ComparerEnum.CompareGreaterThan:
                    // This rejects equal values as well, which makes it a strict greater-than
                    // test.
                    if (compareResult < 0 || compareResult == 0)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_GreaterThanCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareGreaterEqual:
                    if (compareResult < 0)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_GreaterEqualCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareEqual:
                    if (compareResult != 0)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_EqualCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareLessEqual:
                    if (compareResult > 0)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_LessEqualCv, compareValue));
                    }

                    break;

                case ComparerEnum.CompareLessThan:
                    // This rejects equal values as well, which makes it a strict less-than test.
                    if (compareResult > 0 || compareResult == 0)
                    {
                        throw new ValidationException(propertyName, value, message ? exceptionMessage : string.Format(exceptionMessage, value, propertyName, Resources.Error_LessCv, compareValue));
                    }

                    break;

                default:
                    break;
            }
        }

        #endregion Compare Values of two variables in addition to a comparer enumeration

        #endregion Public Methods
    }
}

#region

using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Globalization;
using Renlarex.Core.Tools;

#endregion

namespace Renlarex.Core.ComponentModel
{
    /// <summary>
    ///     Enum type converter supporting localized names.
    /// </summary>
    public class LocalizableEnum : EnumConverter
    {
        /// <summary>
        /// Holds one reverse table (localized text to value) per culture, built on first use.
        /// Access is not synchronized.
        /// </summary>
        private Dictionary<CultureInfo, Dictionary<string, object>> _lookupTables;

        /// <summary>
        ///     Initializes a new instance of the <see cref="LocalizableEnum" /> class.
        /// </summary>
        /// <param name="type">An enum type.</param>
        public LocalizableEnum(Type type)
            : base(type)
        {
            _lookupTables = new Dictionary<CultureInfo, Dictionary<string, object>>();
        }

        /// <summary>
        ///     Gets the table.
        /// </summary>
        /// <param name="culture">The culture.</param>
        /// <returns>The lookup table.</returns>
        private Dictionary<string, object> GetLookupTable(CultureInfo culture)
        {
            if (culture == null)
            {
                // A null culture means the current culture, so the table is cached under that
                // culture.
                culture = CultureInfo.CurrentCulture;
            }

            Dictionary<string, object> table;
            if (!_lookupTables.TryGetValue(culture, out table))
            {
                table = new Dictionary<string, object>();

                foreach (object value in GetStandardValues())
                {
                    // This produces the text that ConvertTo below returns, i.e. the localized
                    // name.
                    string s = ConvertToString(null, culture, value);

                    if (s != null)
                    {
                        // If two values share the same text, Add throws. ConvertFrom catches that
                        // and falls back, and the table is never cached, so it is rebuilt on each
                        // call.
                        table.Add(s, value);
                    }
                }

                _lookupTables.Add(culture, table);
            }

            return table;
        }

        /// <summary>
        ///     Converts the specified value to a specific type.
        /// </summary>
        /// <param name="context">A component based context.</param>
        /// <param name="culture">The culture to use.</param>
        /// <param name="value">The value to convert.</param>
        /// <returns>The converted value.</returns>
        public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture,
            object value)
        {
            // if value is null, we will use existing convert methodology.
            // if the value is a string: first we check to see if it is localized.

            if (!(value is string))
            {
                // Null and non-string input go to the standard EnumConverter handling.
                return base.ConvertFrom(context, culture, value);
            }

            try
            {
                Dictionary<string, object> table = GetLookupTable(culture);
                object stringValue = null;

// if the value cannot be found, we use the default convertfrom.
                if (!table.TryGetValue(value as string, out stringValue))
                {
                    // Text that is not a localized name falls back to the base conversion of enum
                    // names.
                    stringValue = base.ConvertFrom(context, culture, value);
                }

                return stringValue;
            }
// if we have ANY problems, we convert from the original value.
            catch
            {
                return base.ConvertFrom(context, culture, value);
            }
        }

        /// <summary>
        ///     Converts the specified value to a specified type.
        /// </summary>
        /// <param name="context">A component based context.</param>
        /// <param name="culture">The culture to use.</param>
        /// <param name="value">The value to convert.</param>
        /// <param name="destinationType">The type to convert the value to.</param>
        /// <returns>The converted value.</returns>
        public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture,
            object value, Type destinationType)
        {
            // Null values and targets other than string keep the base behavior.
            if (value == null || destinationType != typeof (string))
            {
                return base.ConvertTo(context, culture, value, destinationType);
            }

//Format is "Enum" + enumType + "_" + enumValue;
            try
            {
                // Key example: value Red of enum Color gives "EnumColor_Red". A combined flags
                // value formats as its ToString text, such as "Read, Write".
                var enumResourceKey = string.Format("{0}_{1}", "Enum" + value.GetType().Name,
                    value);
                // The resource comes from the enum's own assembly. When it is missing, the key
                // itself is returned, not the enum name.
                string resourceString = ResourceHelper.GetResourceString(value.GetType().Assembly,
                    enumResourceKey) ?? enumResourceKey;
                return resourceString;
            }
// One of the following errors will occur which will produce the default behavior;
// A) the enum is null
// B) the enum isn't backed by a resource dictionary
//	  (like a user type or an enum within a CF dll)
// C) A bad assembly has been passed back
            catch
            {
                return base.ConvertTo(context, culture, value, destinationType);
            }
        }
    }
}

using System;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
    /// <summary>
    /// The defaults are an equality filter on a string value, with the filter control deactivated.
    /// </summary>
    public class AdHocFilterSearchParameter
    {
        public AdHocFilterSearchParameter()
        {
            this.FilterType = Enumerations.FilterType.Equal;
            this.DataType = Enumerations.DataTypeSimple.String;
            this.DeactivateFilerControl = true;
        }

        /// <summary>
        /// Gets or sets the name.
        /// </summary>
        /// <value>The name.</value>
        public string Name { get; set; }

        /// <summary>
        /// Gets or sets the type of the data.
        /// </summary>
        /// <value>The type of the data.</value>
        public Enumerations.DataTypeSimple DataType { get; set; }

        /// <summary>
        /// Gets or sets the type of the system.
        /// </summary>
        /// <value>The type of the system.</value>
        public Type SystemType
        {
            // Derived from DataType and not stored. Setting it changes DataType, so the two always
            // agree.
            get => Utilities.Conversion.DataTypeSimpleToSystem(this.DataType);
            // A system type is stored only as far as DataTypeSimple can represent it; reading it
            // back yields the mapped type.
            set => this.DataType = Utilities.Conversion.DataTypeSimpleFromSystem(value);
        }

        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        /// <value>The value.</value>
        public string Value { get; set; }

        /// <summary>
        /// Gets or sets the type of the filter.
        /// </summary>
        /// <value>The type of the filter.</value>
        public Enumerations.FilterType FilterType { get; set; }

        /// <summary>
        /// Gets or sets the flag if adhoc filter control should be deactivated
        /// </summary>
        /// <value>The flag if the control should be deactivated if it is disabled.</value>
        public bool DeactivateFilerControl { get; set; }
    }
}

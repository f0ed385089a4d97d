namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Collections.Generic;

    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
    using Renlarex.Shared.RealTimeData.Common.Properties;

    /// <summary>
    /// Define the show part parameter.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class ShowPartParameter : PackageBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ShowPartParameter"/> class. 
        /// </summary>
        public ShowPartParameter()
            : this(0, 0)
        {
        }

        /// <summary>
        ///  Initializes a new instance of the <see cref="ShowPartParameter"/> class. 
        /// </summary>
        /// <param name="capacity">Capacity</param>
        /// <param name="childrenCapacity">Children Capacity</param>
        public ShowPartParameter(int capacity, int childrenCapacity) : base(capacity, childrenCapacity)
        {
            // Only KeyFieldNumber forms the key, so two parameters with the same number collide in
            // a keyed set even when their names differ.
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        ///  Initializes a new instance of the <see cref="ShowPartParameter"/> class. 
        /// </summary>
        /// <param name="container">Data container</param>
        public ShowPartParameter(IDataContainerElement container): base(container)
        {
            // The container constructor sets the same key elements, so wrapped and newly built
            // parameters compare alike.
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Gets or sets the key field number.
        /// </summary>
        /// <value>The key field number.</value>
        [MetadataProperty]
        public int KeyFieldNumber
        {
            get { return this.GetValue<int>("KeyFieldNumber"); } 
            set 
            { 
                this["KeyFieldNumber"] = value; 
                // The key changed, so owners that index by key are notified after the new value is
                // stored, not before.
                this.OnKeyChanged(); 
            }
        }

        /// <summary>
        /// Gets or sets the parameter names.
        /// </summary>
        /// <value>The parameter names.</value>
        [MetadataProperty]
        public string ParameterName
        {
            get { return this.GetValue<string>("ParameterName"); } 
            set { this["ParameterName"] = value; }
        }

        /// <summary>
        /// Validate the show part param.
        /// </summary>
        public override void Validate()
        {
            // Unlike EvalValidate, this does not call the base Validate(); only the two properties
            // here are checked and the first failure throws.
            this.Validate("KeyFieldNumber");
            this.Validate("ParameterName");
        }

        /// <summary>
        /// Evaluate the validation message.
        /// </summary>
        /// <returns>A sorted list of validation exceptions.</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> errors = base.EvalValidate();

            // Adds to the list returned by the base so base errors and these appear together,
            // keyed by property name.
            this.EvalValidate(errors, "KeyFieldNumber");
            this.EvalValidate(errors, "ParameterName");
            
            return errors;
        }

        /// <summary>
        /// Validate the show part param from the property name.
        /// </summary>
        /// <param name="propertyName">Property's name</param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "KeyFieldNumber":
                    // Zero, the value a new parameter starts with, fails here, so a number must be
                    // assigned before validation.
                    ValidationHelper.ValidateGreaterThanZeroValue("KeyFieldNumber", this.KeyFieldNumber);
                    break;
                case "ParameterName":
                    // Errors are reported under "Name" rather than "ParameterName", so error
                    // lookups must use that key.
                    ValidationHelper.NullValidation("Name", this.ParameterName);
                    // At most 50 characters.
                    ValidationHelper.StringLengthValidation("Name", this.ParameterName, MetadataConstants.MaxNameLength);
                    ValidationHelper.ValidateNameChars("Name", this.ParameterName);
                    break;
            }
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            return string.Format("ShowPartParameter: KeyFieldNumber={0}, ParameterName={1}", this.KeyFieldNumber, this.ParameterName);
        }

        /// <summary>
        /// Define the key's array name
        /// </summary>
        private static readonly string[] _keyElements = new[] { "KeyFieldNumber" };
    }
}

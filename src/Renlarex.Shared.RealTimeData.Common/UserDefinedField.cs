namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Collections.Generic;

    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

    /// <summary>
    /// Defines an user defined field.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class UserDefinedField : MetadataElement
    {
        /// <summary>
        ///     The number of default values
        /// </summary>
        private const int DefaultValuesCount = 1; // DataType

        /// <summary>
        ///     Initializes a new instance of the <see cref="UserDefinedField" /> class.
        /// </summary>
        public UserDefinedField()
            : this(0, 0)
        {
        }

        /// <summary>
        ///     Initializes a new instance of the <see cref="UserDefinedField" /> class.
        /// </summary>
        /// <param name="capacity">
        ///     The capacity.
        /// </param>
        /// <param name="childrenCapacity">
        ///     The children capacity.
        /// </param>
        public UserDefinedField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // The key elements are set inside Initialize for this path and directly in the
            // container constructor, so both paths key by Name.
            this.Initialize();
        }

        /// <summary>
        ///     Initializes a new instance of the <see cref="UserDefinedField" /> class.
        /// </summary>
        /// <param name="container">
        ///     The wrapper to base this instance on.
        /// </param>
        public UserDefinedField(IDataContainerElement container)
            : base(container)
        {
            // A wrapped container is not filled with defaults; its stored DataType is kept as is.
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        ///     Initializes this instance.
        /// </summary>
        private void Initialize()
        {
            this.SetKeyElements(_keyElements);
            // New fields default to the String data type.
            this.Fill("DataType", Enumerations.DataTypeExtended.String);
        }

        /// <summary>
        /// 	Gets or sets the name.
        /// </summary>
        /// <value> The name. </value>
        [MetadataProperty]
        public string Name
        {
            get
            {
                return this.GetValue<string>("Name");
            }

            set
            {
                this["Name"] = value;
                // Name is the key, so owners are told of the change after the value is stored.
                this.OnKeyChanged();
            }
        }

        /// <summary>
        /// 	Gets or sets the searched table.
        /// </summary>
        /// <value> The searched table. </value>
        [MetadataProperty]
        public string OtherTable
        {
            get
            {
                return this.GetValue<string>("OtherTable");
            }

            set
            {
                this["OtherTable"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the type of the data.
        /// </summary>
        /// <value> The type of the data. </value>
        [MetadataProperty]
        public Enumerations.DataTypeExtended DataType
        {
            get
            {
                return this.GetValue<Enumerations.DataTypeExtended>("DataType");
            }

            set
            {
                this["DataType"] = value;
            }
        }

        /// <summary>
        ///     Validates this instance.
        /// </summary>
        public override void Validate()
        {
            // Only Name is validated; OtherTable and DataType are never checked here.
            this.Validate("Name");
        }

        /// <summary>
        /// Evaluates the validation message.
        /// </summary>
        /// <returns>The sorted list of error messages.</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> errors = base.EvalValidate();
            this.EvalValidate(errors, "Name");

            return errors;
        }

        /// <summary>
        /// Validates this instance for given property or child.
        ///
        /// It is not allowed to index any properties except the one supplied. If there is something which needs validation in another property that is not supplied as a parameter,
        /// go for the <see cref="Validate()"/> method.
        /// </summary>
        /// <param name="propertyName">The name of the property or child element.</param>
        /// <exception cref="ValidationException">Thrown if failed to pass validation on this element and there are child elements to parse.</exception>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    // The true argument is passed to the shared name check as it is for the data
                    // source and structure names.
                    ValidationHelper.ValidateName("Name", this.Name, true);
                    break;
            }
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            return string.Format("UserDefinedField: Name={0}", this.Name);
        }

        /// <summary>
        /// 	Define the key's array name
        /// </summary>
        private static readonly string[] _keyElements = new[] { "Name" };
    }
}

namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Collections.Generic;

    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

    /// <summary>
    ///     Defines a Tree Part field.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class TreePartField : FieldElement
    {
        /// <summary>
        /// 	The number of default values
        /// </summary>
        private const int DefaultValuesCount = 4; // Position, Visibility, Width, Alignment

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePartField"/> class.
        /// </summary>
        public TreePartField()
            : this(0, 0)
        {
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePartField"/> class.
        /// </summary>
        /// <param name="capacity"> The capacity. </param>
        /// <param name="childrenCapacity"> The children capacity. </param>
        public TreePartField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Only the capacity constructor fills defaults; wrapped containers keep their stored
            // values.
            this.Initialize();
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePartField"/> class.
        /// </summary>
        /// <param name="container"> The wrapper to base this instance on. </param>
        public TreePartField(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// 	Initializes this instance.
        /// </summary>
        private void Initialize()
        {
            // Position 0 is a default that fails validation for a visible field, so a position
            // must be set first.
            this.Fill("Position", 0);
            this.Fill("Visibility", Enumerations.Visibility.Visible);
            // The default width of 150 lies inside the 10 to 600 range checked below.
            this.Fill("Width", 150);
            this.Fill("Alignment", Enumerations.Alignment.Left);
        }

        /// <summary>
        /// Validates this instance.
        /// </summary>
        public override void Validate()
        {
            // Does not call the base Validate(), so only these three properties are checked here.
            this.Validate("Name");
            this.Validate("Width");
            this.Validate("Position");
        }

        /// <summary>
        /// Validates the specified property and report the error in a validation exception rather than 
        /// throwing an exception.
        /// </summary>
        /// <returns>A sorted list of string/validation exception pairs.</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> errors = base.EvalValidate();
            this.EvalValidate(errors, "Name");
            this.EvalValidate(errors, "Width");
            this.EvalValidate(errors, "Position");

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
                case "Width":
                    // Width is ignored for forbidden fields; for any other visibility it must lie
                    // between 10 and 600, such as the default of 150.
                    if (this.Visibility != Enumerations.Visibility.Forbidden)
                    {
                        ValidationHelper.ValidateRange("Width", this.Width, MetadataConstants.MinFieldWidth, MetadataConstants.MaxFieldWidth);
                    }

                    break;
                case "Position":
                    // Only visible fields need a positive position; hidden and forbidden fields
                    // may stay at 0.
                    if (this.Visibility == Enumerations.Visibility.Visible)
                    {
                        ValidationHelper.ValidateGreaterThanZeroValue("Position", this.Position);
                    }

                    break;
            }
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            return string.Format("TreePartField: Name={0}", this.Name);
        }
    }
}

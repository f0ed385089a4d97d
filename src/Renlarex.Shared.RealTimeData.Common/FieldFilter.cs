using System;
using System.Collections.Generic;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents a filter on a field.
    /// </para>
    /// </summary>
    [Serializable]
    public class FieldFilter : MetadataElement
    {
        #region Fields

        /// <summary>
        /// The key elements
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "FieldName" };

        #endregion Fields

        #region Constructors

        /// <summary>
        /// Creates a new instance of the FieldFilter class.
        /// </summary>
        public FieldFilter()
            : this( 0, 0 )
        {
        }

        /// <summary>
        /// Creates a new instance of the FieldFilter class.
        /// </summary>
        /// <param name="capacity">The capacity of the <see cref="MemberProperties"/>.</param>
        /// <param name="childrenCapacity">The capacity of the <see cref="MemberChildren"/>.</param>
        public FieldFilter( int capacity, int childrenCapacity )
            : base( capacity, childrenCapacity )
        {
            // FieldName acts as the key, so filters in a set are told apart by field.
            SetKeyElements( _keyElements );
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the FieldFilter class.
        /// </para>
        /// </summary>
        /// <param name="container">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public FieldFilter( IDataContainerElement container )
            : base( container )
        {
            SetKeyElements( _keyElements );
        }

        #endregion Constructors

        #region Properties

        /// <summary>
        /// Gets or sets the type of the system.
        /// </summary>
        /// <value>
        /// The type of the system.
        /// </value>
        public Type SystemType { get; set; }

        /// <summary>
        /// Gets or sets the identifier of the field.
        /// </summary>
        /// <value>
        /// The identifier of the field.
        /// </value>
        public string FieldName
        {
            get { return GetValue<string>( "FieldName" ); }
            set
            {
                this[ "FieldName" ] = value;
                // The key is recomputed after FieldName changes so the containing set stays keyed
                // correctly.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gets or sets the type of the filter.
        /// </summary>
        /// <value>
        /// The type of the filter.
        /// </value>
        public Enumerations.FilterType FilterType
        {
            get { return GetValue<Enumerations.FilterType>( "FilterType" ); }
            set { this[ "FilterType" ] = value; }
        }

        /// <summary>
        /// Gets or sets the filter value.
        /// </summary>
        /// <value>
        /// The filter value.
        /// </value>
        public string FilterValue1
        {
            get { return GetValue<string>( "FilterValue1" ); }
            set { this[ "FilterValue1" ] = value; }
        }

        /// <summary>
        /// Gets or sets the filter value.
        /// </summary>
        /// <value>
        /// The filter value.
        /// </value>
        public string FilterValue2
        {
            get { return GetValue<string>( "FilterValue2" ); }
            set { this[ "FilterValue2" ] = value; }
        }

        /// <summary>
        /// Gets or sets the calculation value.
        /// </summary>
        /// <value>
        /// The calculation value.
        /// </value>
        public string CalculationValue
        {
            get { return GetValue<string>( "CalculationValue" ); }
            set { this[ "CalculationValue" ] = value; }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is filter active.
        /// </summary>
        /// <value>
        ///   <c>true</c> if this instance is filter active; otherwise, <c>false</c>.
        /// </value>
        public bool IsFilterActive
        {
            get { return GetValue<bool>( "IsFilterActive" ); }
            set { this[ "IsFilterActive" ] = value; }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the filter control is deactivated.
        /// </summary>
        /// <value>
        ///   <c>true</c> if the filter control is deactivated; otherwise, <c>false</c>.
        /// </value>
        public bool ControlDeactivated
        {
            get { return GetValue<bool>( "ControlDeactivated" ); }
            set { this[ "ControlDeactivated" ] = value; }
        }

        #endregion Properties

        #region Methods

        #region Validation

        /// <summary>
        /// <para>
        /// Validates all properties.
        /// </para>
        /// <para>
        /// Throws a <see cref="ValidationException"/> if an error exists.
        /// </para>
        /// </summary>
        public override void Validate()
        {
            Validate( "FieldName" );
        }

        /// <summary>
        /// <para>
        /// Validates all properties and returns a <see cref="SortedList{TKey, TValue}"/> with all exceptions.
        /// </para>
        /// <para>
        /// Note: <see cref="Validate()"/> is the method that should be used with <see cref="Part"/> classes,
        /// <see cref="EvalValidate()"/> is used for testing and evaluation purposes only.
        /// </para>
        /// </summary>
        /// <returns>
        /// A <see cref="SortedList{TKey, TValue}"/> containing <see cref="ValidationException"/> objects.
        /// </returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> errors = base.EvalValidate();

            EvalValidate( errors, "FieldName" );

            return errors;
        }

        /// <summary>
        /// <para>
        /// Validates a propeties and throws a <see cref="ValidationException"/> if an error occured.
        /// </para>
        /// </summary>
        /// <param name="propertyName">The property name to validate.</param>
        public override void Validate( string propertyName )
        {
            base.Validate( propertyName );

            switch ( propertyName )
            {
                case "FieldName":
                    // FieldName is validated as a required name; the other filter properties are
                    // never validated.
                    ValidationHelper.ValidateName( "FieldName", FieldName, true );
                    break;
            }
        }

        #endregion Validation

        /// <summary>
        /// Gets a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            return string.Format( "FieldFilter: FieldName={0}, FilterType={1}", FieldName, FilterType );
        }

        #endregion Methods
    }
}

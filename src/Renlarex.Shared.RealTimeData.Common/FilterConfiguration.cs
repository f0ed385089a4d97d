using System;
using System.Collections.Generic;
using System.Xml;
using System.Xml.Linq;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents a configuration for data row displaying.
    /// </para>
    /// </summary>
    [MetadataType]
    [Serializable]
    public class FilterConfiguration : MetadataElement
    {
        #region Fields

        /// <summary>
        /// The key elements
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name" };

        #endregion Fields

        #region Constructors

        /// <summary>
        /// Creates a new instance of the FilterConfiguration class.
        /// </summary>
        public FilterConfiguration()
            : this( 0, 0 )
        {
        }

        /// <summary>
        /// Creates a new instance of the FilterConfiguration class.
        /// </summary>
        /// <param name="capacity">The capacity of the <see cref="MemberProperties"/>.</param>
        /// <param name="childrenCapacity">The capacity of the <see cref="MemberChildren"/>.</param>
        public FilterConfiguration( int capacity, int childrenCapacity )
            : base( capacity, childrenCapacity )
        {
            // Name is set as the key so that configurations in a set are identified by their
            // user-defined name.
            SetKeyElements( _keyElements );
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the FilterConfiguration class.
        /// </para>
        /// </summary>
        /// <param name="container">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public FilterConfiguration( IDataContainerElement container )
            : base( container )
        {
            SetKeyElements( _keyElements );
        }

        #endregion Constructors

        #region MetadataProperties

        /// <summary>
        /// The name the user has defined for this query
        /// </summary>
        /// <value>
        /// The name the user has defined for this query.
        /// </value>
        [MetadataProperty( IsIndex = true )]
        public string Name
        {
            get { return GetValue<string>( "Name" ); }
            set
            {
                this[ "Name" ] = value;
                // The key is recomputed after a rename so that a containing set keyed on Name
                // stays consistent.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Gets or sets the filters.
        /// </summary>
        /// <value>
        /// The filters.
        /// </value>
        [MetadataProperty]
        public FieldFilters Filters
        {
            get
            {
                // A FieldFilters set is created on first access when none is stored, so reads
                // never return a missing collection.
                return GetChild<FieldFilters>( "Filters",
                                                                  () =>
                                                                  {
                                                                      return new FieldFilters();
                                                                  } );
            }
            set { SetChild( value, "Filters" ); }
        }

        #endregion MetadataProperties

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
            Validate( "Name" );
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

            EvalValidate( errors, "Name" );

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
                case "Name":
                    ValidationHelper.ValidateName( "Name", Name, true );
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
            return string.Format( "RowSetConfiguration: Name={0}", Name );
        }

        /// <summary>
        /// Converts a filter configuration to an Xml element.
        /// </summary>
        /// <returns></returns>
        public XElement ToXElement()
        {
            var result = new XElement( "FilterConfiguration" );
            result.Add( new XElement( "Name", Name ) );

            var fieldFilters = new XElement( "FieldFilters" );
            // The Filters getter supplies an empty set on demand, so with no filters an empty
            // FieldFilters element is still written.
            if ( Filters != null )
            {
                foreach ( var filter in Filters )
                {
                    // FilterType is stored as its integer value, and LoadFrom reads it back with
                    // Convert.ToInt16. IsFilterActive and ControlDeactivated are not written, so
                    // they do not survive a round trip.
                    fieldFilters.Add( new XElement( "FieldFilter",
                                                    new XElement( "FieldName", Convert.ToString( filter.FieldName, System.Globalization.NumberFormatInfo.InvariantInfo ) ),
                                                    new XElement( "FilterType", ( (int)filter.FilterType ).ToString() ),
                                                    new XElement( "FilterValue1", filter.FilterValue1 ),
                                                    new XElement( "FilterValue2", filter.FilterValue2 ),
                                                    new XElement( "CalculationValue", filter.CalculationValue ) ) );
                }
            }

            result.Add( fieldFilters );

            return result;
        }

        /// <summary>
        /// Converts an Xml element to an instance of a filter configuration class.
        /// </summary>
        /// <param name="element"></param>
        /// <returns></returns>
        public static FilterConfiguration LoadFrom( XElement element )
        {
            // A null element yields null rather than an empty configuration.
            if ( element == null )
                return null;

            var result = new FilterConfiguration();
            // Name, FieldFilters and each child element of a filter must be present. A missing one
            // makes Element() return null, and reading Value then throws NullReferenceException.
            result.Name = element.Element( "Name" ).Value;

            // Filters is replaced with a new set before loading, so the result holds only the
            // filters read from this element.
            result.Filters = new FieldFilters();

            // Filter:
            foreach ( var item in element.Element( "FieldFilters" )
                                         .Elements( "FieldFilter" ) )
            {
                var filter = new FieldFilter();

                filter.FieldName = item.Element( "FieldName" )
                                       .Value;
                // FilterType must be the integer text written by ToXElement, for example "3"; text
                // that is not a number throws FormatException.
                filter.FilterType = (Enumerations.FilterType)Convert.ToInt16( item.Element( "FilterType" )
                                                                                  .Value );
                filter.FilterValue1 = item.Element( "FilterValue1" )
                                          .Value;
                filter.FilterValue2 = item.Element( "FilterValue2" )
                                          .Value;
                filter.CalculationValue = item.Element( "CalculationValue" )
                                              .Value;

                result.Filters.Add( filter );
            }

            return result;
        }

        #endregion Methods
    }
}

using System;
using System.Collections.Generic;
using System.Xml;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents a complt Data Search part.
    /// </para>
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataSearchPart : Part
    {
        /// <summary>
        /// The number of properties filled with default values.
        /// </summary>
        private const int DefaultValuesCount = 3;

        /// <summary>
        /// Creates a new instance of the DataSearchPart class.
        /// </summary>
        public DataSearchPart()
            : this( 0, 0 )
        {
        }

        /// <summary>
        /// Creates a new instance of the DataSearchPart class.
        /// </summary>
        /// <param name="capacity">The capacity of the <see cref="MemberProperties"/>.</param>
        /// <param name="childrenCapacity">The capacity of the <see cref="MemberChildren"/>.</param>
        public DataSearchPart( int capacity, int childrenCapacity )
            : base( capacity + DefaultValuesCount, childrenCapacity )
        {
            // The three defaults are filled here, which is why this constructor reserves
            // DefaultValuesCount extra slots on top of the requested capacity.
            Initialize();
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the DataSearchPart class.
        /// </para>
        /// </summary>
        /// <param name="container">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public DataSearchPart( IDataContainerElement container )
            : base( container )
        {
        }

        /// <summary>
        /// <para>
        /// Initializes all propeties with default values.
        /// </para>
        /// </summary>
        private void Initialize()
        {
            // Filling Type with DataSearch keeps Validate("Type") passing on a fresh instance,
            // because any other type is rejected.
            Fill( "Type", Enumerations.PartType.DataSearch );
            // The default width of 780 lies inside the 80 to 950 range that Validate enforces and
            // matches the DefaultValue in the Width attribute.
            Fill( "Width", 780 );
            // The default minimum width of 120 lies inside the 80 to 300 range and matches the
            // DefaultValue in the MinimumWidth attribute.
            Fill( "MinimumWidth", 120 );
        }

        /// <summary>
        /// Gets or sets the <see cref="Country"/> of the view.
        /// </summary>
        public override ComparableEnum<Enumerations.Country> Country
        {
            // A search part is never tied to one country, so the getter always returns All and
            // assignments are ignored.
            get { return Enumerations.Country.All; }
            set { }
        }

        /// <summary>
        /// The master part partner id.
        /// </summary>
        /// <value>
        /// The master part partner id.
        /// </value>
        [MetadataProperty]
        public string MasterPartPartnerId
        {
            get { return GetValue<string>( "MasterPartPartnerId" ); }
            set { this[ "MasterPartPartnerId" ] = value; }
        }

        /// <summary>
        /// The master part package id.
        /// </summary>
        /// <value>
        /// The master part package id.
        /// </value>
        [MetadataProperty]
        public string MasterPartPackageId
        {
            get
            {
                return GetValue<string>( "MasterPartPackageId" );
            }
            set
            {
                this[ "MasterPartPackageId" ] = value;
            }
        }

        /// <summary>
        /// The master part name.
        /// </summary>
        /// <value>
        /// The master part name.
        /// </value>
        [MetadataProperty]
        public string MasterPartName
        {
            get { return GetValue<string>( "MasterPartName" ); }
            set { this[ "MasterPartName" ] = value; }
        }

        /// <summary>
        /// The master part full name.
        /// </summary>
        /// <value>
        /// The master part full name.
        /// </value>
        public string MasterPartFullName
        {
            get
            {
                // All three parts must be non-empty to build a key; if any one is null or empty,
                // the result is an empty string rather than a partial key.
                if ( !string.IsNullOrEmpty( MasterPartName ) && !string.IsNullOrEmpty( MasterPartPartnerId ) &&
                     !string.IsNullOrEmpty( MasterPartPackageId ) )
                    return Utilities.Formatting.BuildMetadataSolutionKey( MasterPartName, MasterPartPartnerId, MasterPartPackageId );
                // Callers can test this empty string to tell that the master part is not fully
                // identified.
                return "";
            }
        }

        /// <summary>
        /// The master part.
        /// </summary>
        /// <value>
        /// The master part.
        /// </value>
        public PartChoice MasterPart
        {
            // The PartChoice child is held apart from the three master string properties, and
            // nothing here keeps the two in step.
            get { return GetChild<PartChoice>( "MasterPart" ); }
            set { SetChild( value, "MasterPart" ); }
        }

        /// <summary>
        /// The detail part partner id.
        /// </summary>
        /// <value>
        /// The detail part partner id.
        /// </value>
        [MetadataProperty]
        public string DetailPartPartnerId
        {
            get
            {
                return GetValue<string>( "DetailPartPartnerId" );
            }
            set
            {
                this[ "DetailPartPartnerId" ] = value;
            }
        }

        /// <summary>
        /// The detail part package id.
        /// </summary>
        /// <value>
        /// The detail part package id.
        /// </value>
        [MetadataProperty]
        public string DetailPartPackageId
        {
            get { return GetValue<string>( "DetailPartPackageId" ); }
            set { this[ "DetailPartPackageId" ] = value; }
        }

        /// <summary>
        /// The detail part name.
        /// </summary>
        /// <value>
        /// The detail part name.
        /// </value>
        [MetadataProperty]
        public string DetailPartName
        {
            get { return GetValue<string>( "DetailPartName" ); }
            set { this[ "DetailPartName" ] = value; }
        }

        /// <summary>
        /// The detail part full name.
        /// </summary>
        /// <value>
        /// The detail part full name.
        /// </value>
        public string DetailPartFullName
        {
            get
            {
                // The same all-or-nothing rule applies as for MasterPartFullName: all three detail
                // values are needed, or the result is empty.
                if ( !string.IsNullOrEmpty( DetailPartName ) && !string.IsNullOrEmpty( DetailPartPartnerId ) &&
                     !string.IsNullOrEmpty( DetailPartPackageId ) )
                    return Utilities.Formatting.BuildMetadataSolutionKey( DetailPartName, DetailPartPartnerId, DetailPartPackageId );
                return "";
            }
        }

        /// <summary>
        /// The detail part.
        /// </summary>
        /// <value>
        /// The detail part.
        /// </value>
        public PartChoice DetailPart
        {
            get { return GetChild<PartChoice>( "DetailPart" ); }
            set { SetChild( value, "DetailPart" ); }
        }

        /// <summary>
        /// The key field.
        /// </summary>
        /// <value>
        /// The key field.
        /// </value>
        [MetadataProperty]
        public string KeyField
        {
            get
            {
                return GetValue<string>( "KeyField" );
            }
            set
            {
                this[ "KeyField" ] = value;
            }
        }

        /// <summary>
        /// The matchcode field.
        /// </summary>
        /// <value>
        /// The matchcode field.
        /// </value>
        [MetadataProperty]
        public string MatchcodeField
        {
            get { return GetValue<string>( "MatchcodeField" ); }
            set { this[ "MatchcodeField" ] = value; }
        }

        /// <summary>
        /// The second key field.
        /// </summary>
        /// <value>
        /// The second key field.
        /// </value>
        [MetadataProperty]
        public string KeyField2
        {
            get
            {
                return GetValue<string>( "KeyField2" );
            }
            set
            {
                this[ "KeyField2" ] = value;
            }
        }
        /// <summary>
        /// The second matchcode field.
        /// </summary>
        /// <value>
        /// The second matchcode field.
        /// </value>
        [MetadataProperty]
        public string MatchcodeField2
        {
            get
            {
                return GetValue<string>( "MatchcodeField2" );
            }
            set
            {
                this[ "MatchcodeField2" ] = value;
            }
        }

        /// <summary>
        /// The third key field.
        /// </summary>
        /// <value>
        /// The third key field.
        /// </value>
        [MetadataProperty]
        public string KeyField3
        {
            get { return GetValue<string>( "KeyField3" ); }
            set { this[ "KeyField3" ] = value; }
        }

        /// <summary>
        /// The third matchcode field.
        /// </summary>
        /// <value>
        /// The third matchcode field.
        /// </value>
        [MetadataProperty]
        public string MatchcodeField3
        {
            get { return GetValue<string>( "MatchcodeField3" ); }
            set { this[ "MatchcodeField3" ] = value; }
        }

        /// <summary>
        /// The width.
        /// </summary>
        /// <value>
        /// The width.
        /// </value>
        [MetadataProperty( DefaultValue = 780 )]
        public int Width
        {
            get
            {
                return GetValue<int>( "Width" );
            }
            set
            {
                this[ "Width" ] = value;
            }
        }

        /// <summary>
        /// The minimum width.
        /// </summary>
        /// <value>
        /// The minimum width.
        /// </value>
        [MetadataProperty( DefaultValue = 120 )]
        public int MinimumWidth
        {
            get { return GetValue<int>( "MinimumWidth" ); }
            set { this[ "MinimumWidth" ] = value; }
        }

        /// <summary>
        /// The master part configuration id.
        /// </summary>
        /// <value>
        /// The master part configuration id.
        /// </value>
        [MetadataProperty]
        public string MasterPartConfigurationId
        {
            get { return GetValue<string>( "MasterPartConfigurationId" ); }
            set { this[ "MasterPartConfigurationId" ] = value; }
        }

        /// <summary>
        /// The detail part configuration id.
        /// </summary>
        /// <value>
        /// The detail part configuration id.
        /// </value>
        [MetadataProperty]
        public string DetailPartConfigurationId
        {
            get { return GetValue<string>( "DetailPartConfigurationId" ); }
            set { this[ "DetailPartConfigurationId" ] = value; }
        }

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
            // The order here decides which ValidationException is thrown first when several
            // properties are invalid.
            Validate( "PartnerId" );
            Validate( "PackageId" );
            Validate( "Name" );
            Validate( "Title" );
            Validate( "GroupName" );
            Validate( "Type" );
            // Only the first two key/matchcode pairs are listed below, so KeyField3,
            // MatchcodeField3 and the configuration ids are never checked by this method.
            Validate( "MasterPartPartnerId" );
            Validate( "MasterPartPackageId" );
            Validate( "MasterPartName" );
            Validate( "DetailPartPartnerId" );
            Validate( "DetailPartPackageId" );
            Validate( "DetailPartName" );
            Validate( "KeyField" );
            Validate( "MatchcodeField" );
            Validate( "KeyField2" );
            Validate( "MatchcodeField2" );
            Validate( "Height" );
            Validate( "MinimumHeight" );
            Validate( "Width" );
            Validate( "MinimumWidth" );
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
            // Base errors are gathered first, and this part's checks then add to the same sorted
            // list.
            SortedList<string, ValidationException> errors = base.EvalValidate();

            EvalValidate( errors, "PartnerId" );
            EvalValidate( errors, "PackageId" );
            EvalValidate( errors, "Name" );
            EvalValidate( errors, "Title" );
            EvalValidate( errors, "GroupName" );
            EvalValidate( errors, "Type" );
            EvalValidate( errors, "MasterPartPartnerId" );
            EvalValidate( errors, "MasterPartPackageId" );
            EvalValidate( errors, "MasterPartName" );
            EvalValidate( errors, "DetailPartPartnerId" );
            EvalValidate( errors, "DetailPartPackageId" );
            EvalValidate( errors, "DetailPartName" );
            EvalValidate( errors, "KeyField" );
            EvalValidate( errors, "MatchcodeField" );
            EvalValidate( errors, "KeyField2" );
            EvalValidate( errors, "MatchcodeField2" );
            EvalValidate( errors, "Height" );
            EvalValidate( errors, "MinimumHeight" );
            EvalValidate( errors, "Width" );
            EvalValidate( errors, "MinimumWidth" );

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
            // The base checks run first, so a base failure throws before the part-specific rule is
            // reached.
            base.Validate( propertyName );

            switch ( propertyName )
            {
                case "Type":
                    // Any part type other than DataSearch is rejected, because this class only
                    // models the search element.
                    if ( Type != Enumerations.PartType.DataSearch )
                        throw new ValidationException( "Type", Type, Properties.Resources.Error_OnlyTypeEightAllowed );
                    break;

                case "MasterPartPartnerId":
                    // The master part is required: partner id and package id must be non-null and
                    // are capped at 10 and 20 characters.
                    ValidationHelper.NullValidation( "MasterPartPartnerId", MasterPartPartnerId );
                    ValidationHelper.StringLengthValidation( "MasterPartPartnerId", MasterPartPartnerId, 10 );
                    break;

                case "MasterPartPackageId":
                    ValidationHelper.NullValidation( "MasterPartPackageId", MasterPartPackageId );
                    ValidationHelper.StringLengthValidation( "MasterPartPackageId", MasterPartPackageId, 20 );
                    break;

                case "MasterPartName":
                    // The final argument to ValidateName is true for the master name and false for
                    // the detail name, which gives the two different handling.
                    ValidationHelper.ValidateName( "MasterPartName", MasterPartName, true );
                    break;

                case "DetailPartPartnerId":
                    // Detail ids get a length check but no null check, unlike their master
                    // counterparts.
                    ValidationHelper.StringLengthValidation( "DetailPartPartnerId", DetailPartPartnerId, 10 );
                    break;

                case "DetailPartPackageId":
                    ValidationHelper.StringLengthValidation( "DetailPartPackageId", DetailPartPackageId, 20 );
                    break;

                case "DetailPartName":
                    ValidationHelper.ValidateName( "DetailPartName", DetailPartName, false );
                    break;

                case "KeyField":
                    // KeyField is the only key or matchcode field with a null check; the others
                    // get only the 50-character length limit.
                    ValidationHelper.NullValidation( "KeyField", KeyField );
                    ValidationHelper.StringLengthValidation( "KeyField", KeyField, 50 );
                    break;

                case "MatchcodeField":
                    ValidationHelper.StringLengthValidation( "MatchcodeField", MatchcodeField, 50 );
                    break;

                case "KeyField2":
                    ValidationHelper.StringLengthValidation( "KeyField2", KeyField2, 50 );
                    break;

                case "MatchcodeField2":
                    ValidationHelper.StringLengthValidation( "MatchcodeField2", MatchcodeField2, 50 );
                    break;

                case "Height":
                    // Height and MinimumHeight are checked here even though this class does not
                    // declare them, so their values come from the base part.
                    ValidationHelper.ValidateRange( "Height", Height, MetadataConstants.MinPartHeight, MetadataConstants.MaxPartHeight );
                    break;

                case "MinimumHeight":
                    ValidationHelper.ValidateRange( "MinimumHeight", MinimumHeight, MetadataConstants.MinPartHeight, MetadataConstants.MaxMinHeight );
                    break;

                case "Width":
                    ValidationHelper.ValidateRange( "Width", Width, MetadataConstants.MinPartWidth, MetadataConstants.MaxPartWidth );
                    break;

                case "MinimumWidth":
                    ValidationHelper.ValidateRange( "MinimumWidth", MinimumWidth, MetadataConstants.MinPartWidth, MetadataConstants.MaxMinWidth );
                    break;
            }
        }

        /// <summary>
        /// Gets a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            return string.Format( "DataSearchPart: PartnerId={0}, PackageId={1}, Name={2}", PartnerId, PackageId, Name );
        }
    }
}

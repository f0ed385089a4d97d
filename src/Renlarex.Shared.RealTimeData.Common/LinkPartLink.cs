using System;
using System.Xml.Serialization;
using System.Collections.Generic;
using System.Linq;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Exceptions;

using Renlarex.Shared.SData.Schema;

using SDataContractAttributes = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Serializable class representation of a link within an <see cref="LinkPart">LinkPart.</see>
    /// </summary>
    [Serializable]
    [MetadataType]
    public class LinkPartLink : LicensedElement
    {
        /// <summary>
        /// Matches the six values filled in by Initialize, which are reserved in the attribute
        /// capacity.
        /// </summary>
        private const int DefaultValuesCount = 6;

        /// <summary>
        /// Unused in the code shown; both constructors set the key list that includes
        /// ConfigurationId.
        /// </summary>
        private static readonly string[] _keyElements = { "Name", "PartnerId", "PackageId" };
        /// <summary>
        /// With ConfigurationId first, the same Name, PartnerId and PackageId can exist once for
        /// each configuration.
        /// </summary>
        private static readonly string[] _keyElementsCongiguratedInstance = { "ConfigurationId", "Name", "PartnerId", "PackageId" };

        #region [ Constructors and Initialize ] 
        /// <summary>
        /// Creates a new instance of <see cref="LinkPartLink"/>
        /// </summary>
        public LinkPartLink() : this(0, 0) { }

        /// <summary>
        /// Creates a new instance of <see cref="LinkPartLink"/>
        /// </summary>
        /// <param name="capacity">Initialized number of child attributes</param>
        /// <param name="childrenCapacity">Initialized number of child elements</param>
        public LinkPartLink(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity) 
        {
            Initialize();
        }

        /// <summary>
        /// Creates a new instance of <see cref="LinkPartLink"/>
        /// </summary>
        /// <param name="container">An <see cref="IDataContainerElement"/> containing the data</param>
        public LinkPartLink(IDataContainerElement container) : base(container) 
        {
            // A loaded instance gets the same key list as a new one, so keys stay comparable
            // across both paths.
            SetKeyElements(_keyElementsCongiguratedInstance);
        }

        void Initialize()
        {
            // [ Default values ]
            SetKeyElements(_keyElementsCongiguratedInstance);
            // Country starts at All because validation rejects None; a new link passes the Country
            // check without being set.
            Fill("Country", Enumerations.Country.All);
            // Stored as short so GetValue<short> in Refresh reads it back without a type mismatch.
            Fill("Refresh", (short)0);
            Fill("UseForRewe", false);
            Fill("UseForWawi", false);
            Fill("UseForMobile", false);
            // New links default to Edit usage.
            Fill("Usage", Enumerations.LinkPartLinkUsageType.Edit);
        }
        #endregion

        #region [ Attribute Properties ]
        /// <summary>
        /// Name as primary key
        /// </summary>
        /// required: true
        /// maxLength: 50
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value;
                // Name is part of the key, so the key is recomputed right after the value is
                // stored.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Configuration ID
        /// </summary>
        /// required: false
        public string ConfigurationId
        {
            get { return GetValue<string>("ConfigurationId"); }
            set
            {
                this["ConfigurationId"] = value;
                // ConfigurationId is part of the key as well, so the key is recomputed the same
                // way.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Primary title of the object
        /// </summary>
        /// required: true
        /// maxLength: 70
        [MetadataProperty(IsLocalizable=true)]
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        /// <summary>
        /// Alternate title of the object, which is used when embedding the object as link
        /// </summary>
        /// required: true
        /// maxLength: 70
        [MetadataProperty(IsLocalizable = true)]
        public string TitleLink
        {
            get { return GetValue<string>("TitleLink"); }
            set { this["TitleLink"] = value; }
        }

        /// <summary>
        /// Alternate title of the object, which is used when embedding the object as button
        /// </summary>
        /// required: true
        /// maxLength: 70
        [MetadataProperty(IsLocalizable=true)]
        public string TitleButton
        {
            get { return GetValue<string>("TitleButton"); }
            set { this["TitleButton"] = value; }
        }

        /// <summary>
        /// Alternate title of the object, which is used when embedding the object as symbol
        /// </summary>
        /// maxLength: 255
        [MetadataProperty(IsLocalizable=true)]
        public string TitleSymbol
        {
            get { return GetValue<string>("TitleSymbol"); }
            set { this["TitleSymbol"] = value; }
        }

        /// <summary>
        /// Text description of the object
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        public string Description
        {
            get { return GetValue<string>("Description"); }
            set { this["Description"] = value; }
        }

        /// <summary>
        /// Defines usage of the LPL
        /// </summary>
        [MetadataProperty]
        public Enumerations.LinkPartLinkUsageType Usage
        {
            get { return GetValue<Enumerations.LinkPartLinkUsageType>("Usage"); }
            set { this["Usage"] = value; }
        }

        /// <summary>
        /// Name of the group to filter the client
        /// </summary>
        /// required: false
        [MetadataProperty]
        public string GroupName
        {
            get { return GetValue<string>("GroupName"); }
            set { this["GroupName"] = value; }
        }

        /// <summary>
        /// Instance of <see cref="Group" /> which is currently filtering the client
        /// </summary>
        public Group Group
        {
            get { return GetChild<Group>("Group"); }
            set { SetChild(value, "Group"); }
        }

		/// <summary>
		/// Partner ID of the referenced <see cref="DataSource"/> object
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string DataSourcePartnerId
		{
            get { return GetValue<string>("DataSourcePartnerId"); }
			set { this["DataSourcePartnerId"] = value; }
		}

		/// <summary>
		/// Package ID of the referenced <see cref="DataSource"/> object
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string DataSourcePackageId
		{
            get { return GetValue<string>("DataSourcePackageId"); }
			set { this["DataSourcePackageId"] = value; }
		}

		/// <summary>
		/// Name of the referenced <see cref="DataSource"/> object without PartnerId and PackageId provided
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string DataSourceName
		{
            get { return GetValue<string>("DataSourceName"); }
			set { this["DataSourceName"] = value; }
		}

        /// <summary>
        /// DatasourceName with PartnerId and PackageId of the referenced <see cref="DataSource"/> object
        /// </summary>
        public string DataSourceFullName
        {
            get
            {
                // Returns an empty string unless all three parts are set; for example, a name
                // without a package ID yields "".
                return (string.IsNullOrEmpty(DataSourceName) || string.IsNullOrEmpty(DataSourcePartnerId) || string.IsNullOrEmpty(DataSourcePackageId)) ?
                    "" :
                    Utilities.Formatting.BuildMetadataSolutionKey(DataSourceName, DataSourcePartnerId, DataSourcePackageId);
            }
        }

		/// <summary>
		/// Instance of <see cref="DataSource" /> this object references
		/// </summary>
        public DataSource DataSource
        {
            get { return GetChild<DataSource>("DataSource"); }
            set { SetChild(value, "DataSource"); }
        }

		/// <summary>
		/// Partner ID of the referenced <see cref="FunctionCall"/> object
		/// </summary>
        [MetadataProperty]
		public string FunctionCallPartnerId
		{
            get { return GetValue<string>("FunctionCallPartnerId"); }
			set { this["FunctionCallPartnerId"] = value; }
		}

		/// <summary>
		/// Package ID of the referenced <see cref="FunctionCall"/> object
		/// </summary>
        [MetadataProperty]
		public string FunctionCallPackageId
		{
            get { return GetValue<string>("FunctionCallPackageId"); }
			set { this["FunctionCallPackageId"] = value; }
		}

		/// <summary>
		/// ID of the referenced <see cref="FunctionCall"/> object
		/// </summary>
        [MetadataProperty]
		public string FunctionCallId
		{
            get { return GetValue<string>("FunctionCallId"); }
			set { this["FunctionCallId"] = value; }
		}

		/// <summary>
		/// Instance of <see cref="FunctionCall" /> this object references
		/// </summary>
        public FunctionCall FunctionCall
        {
            get { return GetChild<FunctionCall>("FunctionCall"); }
            set { SetChild(value, "FunctionCall"); }
        }

		/// <summary>
		/// Parameter 1 of <see cref="FunctionCall" /> used when calling
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string FunctionCallParameter1
		{
            get { return GetValue<string>("FunctionCallParameter1"); }
			set { this["FunctionCallParameter1"] = value; }
		}

		/// <summary>
		/// Parameter 2 of <see cref="FunctionCall" /> used when calling
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string FunctionCallParameter2
		{
            get { return GetValue<string>("FunctionCallParameter2"); }
			set { this["FunctionCallParameter2"] = value; }
		}

		/// <summary>
		/// Parameter 3 of <see cref="FunctionCall" /> used when calling
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string FunctionCallParameter3
		{
            get { return GetValue<string>("FunctionCallParameter3"); }
			set { this["FunctionCallParameter3"] = value; }
		}

		/// <summary>
		/// Parameter 4 of <see cref="FunctionCall" /> used when calling
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string FunctionCallParameter4
		{
            get { return GetValue<string>("FunctionCallParameter4"); }
			set { this["FunctionCallParameter4"] = value; }
		}

		/// <summary>
		/// Parameter 5 of <see cref="FunctionCall" /> used when calling
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string FunctionCallParameter5
		{
            get { return GetValue<string>("FunctionCallParameter5"); }
			set { this["FunctionCallParameter5"] = value; }
		}

		/// <summary>
		/// Parameter 6 of <see cref="FunctionCall" /> used when calling
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string FunctionCallParameter6
		{
            get { return GetValue<string>("FunctionCallParameter6"); }
			set { this["FunctionCallParameter6"] = value; }
		}

		/// <summary>
		/// Partner ID of the referenced <see cref="Part"/> object, to open this PArt
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string ChildPartPartnerId
		{
            get { return GetValue<string>("ChildPartPartnerId"); }
			set { this["ChildPartPartnerId"] = value; }
		}

		/// <summary>
		/// Package ID of the referenced <see cref="Part"/> object, to open this PArt
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string ChildPartPackageId
		{
            get { return GetValue<string>("ChildPartPackageId"); }
			set { this["ChildPartPackageId"] = value; }
		}

		/// <summary>
		/// Name of the referenced <see cref="Part"/> object, to open this PArt
		/// </summary>
		/// required: false
        [MetadataProperty]
		public string ChildPartName
		{
            get { return GetValue<string>("ChildPartName"); }
			set { this["ChildPartName"] = value; }
		}

        /// <summary>
        /// PartNmae with PartnerId and PackageId of the referenced <see cref="Part"/> object, to open this PArt
        /// </summary>
        public string ChildPartFullName
        {
            get
            {
                // The same all-or-nothing rule as DataSourceFullName: any missing part yields "".
                return (string.IsNullOrEmpty(ChildPartName) || string.IsNullOrEmpty(ChildPartPartnerId) || string.IsNullOrEmpty(ChildPartPackageId)) ?
                    "" :
                    Utilities.Formatting.BuildMetadataSolutionKey(ChildPartName, ChildPartPartnerId, ChildPartPackageId);
            }
        }

        /// <summary>
        /// List of <see cref="RefreshNotify"/> which can be observed by this link
        /// </summary>
        [MetadataProperty]
        public RefreshNotifications RefreshNotifications
        {
            // The getter supplies an empty set when none is stored, so observers can be added
            // without a null check.
            get { return GetChild<RefreshNotifications>("RefreshNotifications", () => new RefreshNotifications()); }
            set { SetChild(value, "RefreshNotifications"); }
        }

        /// <summary>
        /// Determines if a DataSource or FunctionCall is to be shown as a ReWe-Button.
        /// </summary>
        [MetadataProperty(DefaultValue=false)]
        public bool UseForRewe
        {
            get { return GetValue<bool>("UseForRewe"); }
            set { this["UseForRewe"] = value; }
        }

        /// <summary>
        /// Determines if a DataSource or FunctionCall is to be shown as a WAWI-Button.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool UseForWawi
        {
            get { return GetValue<bool>("UseForWawi"); }
            set { this["UseForWawi"] = value; }
        }

        /// <summary>
        /// Determines if a DataSource or FunctionCall is to be shown as a button in the Mobile View (Core.Manager).
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool UseForMobile
        {
            get { return GetValue<bool>("UseForMobile"); }
            set { this["UseForMobile"] = value; }
        }

        /// <summary>
        /// Determines if the Datasource is to be refreshed (0=off, 1=on)
        /// </summary>
        [MetadataProperty(DefaultValue = 0)]
        public short Refresh
        {
            // Validation limits this to -1, 0 or 1.
            get { return GetValue<short>("Refresh"); }
            set { this["Refresh"] = value; }
        }
        #endregion

        #region [ Element Properties ]

        /// <summary>
        /// List of <see cref="LinkPartLinkField"/>, the fields of this link part link
        /// </summary>
        [MetadataProperty]
        public LinkPartLinkFields Fields
        {
            get { return GetChild<LinkPartLinkFields>("Fields", () => new LinkPartLinkFields()); }
            set { SetChild(value, "Fields"); }
        }

        /// <summary>
        /// Determines if the user is allowed to see this element via control center.
        /// </summary>
        public bool HasPermission
        {
            // Backed by the "HasReadPermission" key, not "HasPermission", so stored data must use
            // that name.
            get { return GetValue<bool>("HasReadPermission"); }
            set { this["HasReadPermission"] = value; }
        }

        /// <summary>
        /// Determines if this element's Title can be changed by user and configured in control center.
        /// </summary>
        public bool IsTitleEditable
        {
            get { return GetValue<bool>("IsTitleEditable"); }
            set { this["IsTitleEditable"] = value; }
        }

        /// <summary>
        /// <see cref="IsTreeInfoItem"/>
        /// </summary>
        public bool IsTreeInfoItem
        {
            get { return GetValue<bool>("IsTreeInfoItem"); }
            set { this["IsTreeInfoItem"] = value; }
        }

        /// <summary>
        /// Position in the LinkPartLinks Container
        /// </summary>
        public int Position
        {
            get { return GetValue<int>("Position"); }
            set { this["Position"] = value; }
        }

        /// <summary>
        /// Sets true when at least one Changed was made (client)
        /// </summary>
        public bool HasChanges { get; set; }
        #endregion

        #region [ Validation ]
        /// <summary>
        /// Validates all properties against their individual restrictions and throws an exception if a restriction is violated.
        /// </summary>
        public override void Validate()
        {
            // Each property check runs before base.Validate, so the first failing own field is
            // reported before any base failure.
            Validate("Name");
            Validate("Title");
            Validate("TitleLink");
            Validate("TitleButton");
            Validate("TitleSymbol");
            // Icon and IconLarge have no case in the switch here; any check comes from
            // base.Validate(propertyName).
            Validate("Icon");
            Validate("IconLarge");
            Validate("GroupName");
            Validate("DataSourcePartnerId");
            Validate("DataSourcePackageId");
            Validate("DataSourceName");
            Validate("FunctionCallPartnerId");
            Validate("FunctionCallPackageId");
            Validate("FunctionCallId");
            Validate("ChildPartPartnerId");
            Validate("ChildPartPackageId");
            Validate("ChildPartName");
            Validate("Country");
            Validate("Refresh");

            base.Validate();

            if (Fields != null)
            {
                LinkPartLinkField fieldPrevious = null;
                // Sorting by Type puts equal types next to each other, so comparing each field
                // with the previous one finds every duplicate.
                foreach (var field in Fields.OrderBy(p => p.Type))
                {
                    field.Validate();

                    // Type 0 or below counts as unset and may repeat; for example, types 0, 0, 2
                    // pass, but 2, 2 throws.
                    if ((fieldPrevious != null) && (field.Type > 0) && (fieldPrevious.Type == field.Type))
                        throw new ValidationException(string.Join(".", new[] { "Fields", "Type" }), Fields, "A field with the same Type already exists.");

                    fieldPrevious = field;
                }
            }
        }

        /// <summary>
        /// Validates all properties against their individual restrictions and returns exceptions for violated restrictions.
        /// </summary>
        /// <returns>SortedList of all exceptions keyed by validation field names.</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // [ get base results ]
            var evalResult = base.EvalValidate();

            EvalValidate(evalResult, "Name");
            EvalValidate(evalResult, "Title");
            EvalValidate(evalResult, "TitleLink");
            EvalValidate(evalResult, "TitleButton");
            EvalValidate(evalResult, "TitleSymbol");
            EvalValidate(evalResult, "Icon");
            EvalValidate(evalResult, "IconLarge");
            EvalValidate(evalResult, "GroupName");
            EvalValidate(evalResult, "DataSourcePartnerId");
            EvalValidate(evalResult, "DataSourcePackageId");
            EvalValidate(evalResult, "DataSourceName");
            EvalValidate(evalResult, "FunctionCallPartnerId");
            EvalValidate(evalResult, "FunctionCallPackageId");
            EvalValidate(evalResult, "FunctionCallId");
            EvalValidate(evalResult, "ChildPartPartnerId");
            EvalValidate(evalResult, "ChildPartPackageId");
            EvalValidate(evalResult, "ChildPartName");
            EvalValidate(evalResult, "Country");
            EvalValidate(evalResult, "Refresh");

            if (Fields != null)
            {
                // Unlike Validate, this collects every error and does not stop at the first
                // duplicate or invalid field.
                ExecuteEvalValidateForList(evalResult, "Fields", Fields.ToList(), (item) => {
                    var fieldResult = item.EvalValidate();

                    // Each field that shares a positive Type is flagged, so a pair of duplicates
                    // adds two errors, one per field.
                    if ((item.Type > 0) && (Fields.Count(i => item.Type == i.Type) > 1))
                    {
                        AddValidationError(fieldResult, new ValidationException("Type", Fields, Resources.Error_FieldWithSameTypeAlreadyExists));
                    }

                    return fieldResult;
                });
            }

            // [ return merged results ]
            return evalResult;
        }

        /// <summary>
        /// Validates the given property against it's individual restrictions and throws an exception if a restriction is violated.
        /// <para/>
        /// If no restriction exist for the given property, this method returns immediately without any action.
        /// </summary>
        /// <param name="propertyName">Name of the property to validate.</param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);            
            switch (propertyName)
            {
                case "Name":
                    // The true argument is passed the same way for GroupName, which requires the
                    // same name rules.
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;

                case "Title":
                    // Title, TitleLink and TitleButton must be present and at most 70 characters;
                    // TitleSymbol has only a 255-character limit.
                    ValidationHelper.NullValidation("Title", Title);
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;

                case "TitleLink":
                    ValidationHelper.NullValidation("TitleLink", TitleLink);
                    ValidationHelper.StringLengthValidation("TitleLink", TitleLink, 70);
                    break;

                case "TitleButton":
                    ValidationHelper.NullValidation("TitleButton", TitleButton);
                    ValidationHelper.StringLengthValidation("TitleButton", TitleButton, 70);
                    break;

                case "TitleSymbol":
                    ValidationHelper.StringLengthValidation("TitleSymbol", TitleSymbol, MetadataConstants.MaxTitleSymbolLength);
                    break;

                case "GroupName":
                    ValidationHelper.ValidateName("GroupName", GroupName, true);
                    break;

                case "DataSourcePartnerId":
                    // Partner IDs are limited to 10 characters and package IDs to 20, for data
                    // sources, function calls and child parts alike.
                    ValidationHelper.StringLengthValidation("DataSourcePartnerId", DataSourcePartnerId, MetadataConstants.MaxDataSourcePartnerId);
                    break;

                case "DataSourcePackageId":
                    ValidationHelper.StringLengthValidation("DataSourcePackageId", DataSourcePackageId, MetadataConstants.MaxDataSourcePackageId);
                    break;

                case "DataSourceName":
                    ValidationHelper.StringLengthValidation("DataSourceName", DataSourceName, 50);
                    ValidationHelper.ValidateNameChars("DataSourceName", DataSourceName);
                    break;

                case "FunctionCallPartnerId":
                    // Unlike the data source and child part references, all three function call
                    // fields must be present.
                    ValidationHelper.NullValidation("FunctionCallPartnerId", FunctionCallPartnerId);
                    ValidationHelper.StringLengthValidation("FunctionCallPartnerId", FunctionCallPartnerId, 10);
                    break;

                case "FunctionCallPackageId":
                    ValidationHelper.NullValidation("FunctionCallPackageId", FunctionCallPackageId);
                    ValidationHelper.StringLengthValidation("FunctionCallPackageId", FunctionCallPackageId, 20);
                    break;

                case "FunctionCallId":
                    ValidationHelper.NullValidation("FunctionCallId", FunctionCallId);
                    ValidationHelper.StringLengthValidation("FunctionCallId", FunctionCallId, MetadataConstants.MaxFunctionCallIdLength);
                    break;

                case "ChildPartPartnerId":
                    ValidationHelper.StringLengthValidation("ChildPartPartnerId", ChildPartPartnerId, 10);
                    break;

                case "ChildPartPackageId":
                    ValidationHelper.StringLengthValidation("ChildPartPackageId", ChildPartPackageId, 20);
                    break;

                case "ChildPartName":
                    ValidationHelper.StringLengthValidation("ChildPartName", ChildPartName, 50);
                    ValidationHelper.ValidateNameChars("ChildPartName", ChildPartName);
                    break;

                case "Country":
                    // None is rejected and All is the default, so a country must always be set.
                    if (Country == Enumerations.Country.None) throw new ValidationNullException("Country");
                    break;

                case "Refresh":
                    // Only -1, 0 and 1 are accepted, far narrower than the -1 to 120 allowed for
                    // LinkPart.Refresh.
                    ValidationHelper.ValidateRange("Refresh", Refresh, -1, 1);
                    break;
            }
        }

        #endregion

        /// <summary>
        /// String representation of the object as <see cref="Name"/>
        /// </summary>
        /// <returns>String representation of the object</returns>
        public override string ToString()
        {
            // KeyValue here includes ConfigurationId, Name, PartnerId and PackageId in that order.
            return string.Format("LinkPartLink: Name={0}, KeyValue={1}", Name, KeyValue);
        }
    }
}

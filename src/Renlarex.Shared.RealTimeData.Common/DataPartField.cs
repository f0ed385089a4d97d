using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Container for Data Part Field object
    /// </summary>
    [Serializable]
    public class DataPartField : LicensedElement
    {
        /// <summary>
        /// The fixed count of the default fields.
        /// </summary>
        private const int DefaultValuesCount = 7;

        /// <summary>
        /// The key elements.
        /// </summary>
        private static readonly string[] _keyElements = { "Name" };

        /// <summary>
        /// Initializes new instance of the <see cref="DataPartField"/> class.
        /// </summary>
        public DataPartField() : this(0, 0)
        {}

        /// <summary>
        /// Initializes new instance of the <see cref="DataPartField"/> class with key elements.
        /// </summary>
        /// <param name="capacity">The capacity of child values.</param>
        /// <param name="childrenCapacity">The capacity of child elements.</param>
        public DataPartField(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Defaults are filled in here only; the parent-container constructor sets just the key
            // elements, so its Type, Visibility and NumberOfLines stay at whatever the container
            // supplies.
            Initialize();
        }

        /// <summary>
        /// Initializes new instance of the <see cref="DataPartField"/> class with specified parent.
        /// </summary>
        /// <param name="container">Parent element.</param>
        public DataPartField(IDataContainerElement container) : base(container)
        {
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Sets properties to default values.
        /// </summary>
        private void Initialize()
        {
            // Key changes are raised by the Name and Type setters, while the hash key itself is
            // Name only.
            SetKeyElements(_keyElements);
            // Fill is used rather than the property setters, so the Type default does not raise
            // OnKeyChanged during construction.
            Fill("Type", Enumerations.UserInterfaceFieldType.Field);
            Fill("Visibility", Enumerations.Visibility.Visible);
            // One line is the lowest count accepted for a plain field; a Child field needs at
            // least 4, so this default fails validation once Type is set to Child.
            Fill("NumberOfLines", 1);
            Fill("DoAppendTo", false);
            Fill("Functionality", Enumerations.Functionality.None);
        }

        /// <summary>
        /// Initializes new instance of the <see cref="DataPartField"/> class by specified FieldElement as parameter.
        /// </summary>
        public DataPartField(FieldElement field)
        {
            // Defaults must be set before copying, because the copy below overwrites Visibility
            // while keeping Type, NumberOfLines, DoAppendTo and Functionality at these values.
            InitCopyDefaults();
            DataClass = field.DataClass;
            DataClassName = field.DataClassName;
            DataClassPackageId = field.DataClassPackageId;
            DataClassPartnerId = field.DataClassPartnerId;
            DataClassAutoValidation = field.DataClassAutoValidation;
            DataReference = field.DataReference;
            DataReferenceName = field.DataReferenceName;
            DataReferencePackageId = field.DataReferencePackageId;
            DataReferencePartnerId = field.DataReferencePartnerId;
            // The extended field type is reduced to its simple form first, so any detail the
            // simple type cannot hold is dropped before mapping to the record type.
            DataType = Conversion.DataTypeDataRecordFromSimple(Conversion.DataTypeExtendedToSimple(field.DataType));
            DataTypeIndexedInfos = field.DataTypeIndexedInfos;
            DecimalPlaces = field.DecimalPlaces;
            DecimalPlacesDefinedByField = field.DecimalPlacesDefinedByField;
            IsDecimalPlacesDefinitionInParent = field.IsDecimalPlacesDefinitionInParent;
            Name = field.Name;
            Position = field.Position;
            Title = field.Title;
            Visibility = field.Visibility;
        }

        /// <summary>
        /// Sets default values for the constructor DataPartField(FieldElement field)
        /// </summary>
        private void InitCopyDefaults()
        {
            SetKeyElements(_keyElements);
            // The property setters are used here, so the Type assignment raises OnKeyChanged,
            // unlike Fill in Initialize.
            Type = Enumerations.UserInterfaceFieldType.Field;
            Visibility = Enumerations.Visibility.Visible;
            NumberOfLines = 1;
            DoAppendTo = false;
            Functionality = Enumerations.Functionality.None;
        }

        /// <summary>
        /// Fields are always reported as valid for all countries, and assigned values are
        /// discarded.
        /// </summary>
        public override ComparableEnum<Enumerations.Country> Country
        {
            get { return Enumerations.Country.All; }
            set {}
        }

        /// <summary>
        /// Store for the layout tab number, not used by the server but by the RTDViewer
        /// </summary>
        public int LayoutTab { get; set; }
        
        public Enumerations.DataTypeDataRecord DataType
        {
            get { return GetValue<Enumerations.DataTypeDataRecord>("DataType"); }
            set { this["DataType"] = value; }
        }

        /// <summary>
        /// Gets or sets the simple data type.
        /// </summary>
        /// <value>
        /// The simple data type.
        /// </value>
        public Enumerations.DataTypeSimple DataTypeSimple
        {
            // The value goes round trip through the record type, so a simple type with no exact
            // record mapping may read back differently from what was set.
            get { return Conversion.DataTypeDataRecordToSimple(DataType); }
            set { DataType = Conversion.DataTypeDataRecordFromSimple(value); }
        }

        /// <summary>
        /// Store for informations about field which is DataType Indexed
        /// </summary>
        public DataTypeIndexedInfos DataTypeIndexedInfos
        {
            // Reading creates and attaches an empty child when none exists, so a getter call alone
            // changes the element's children.
            get { return GetChild<DataTypeIndexedInfos>("DataTypeIndexedInfos", () => new DataTypeIndexedInfos()); }
            set { SetChild(value, "DataTypeIndexedInfos"); }
        }

        /// <summary>
        /// The partner-id of the DataClass object.
        /// </summary>
        [MetadataProperty]
        public string DataClassPartnerId
        {
            get { return GetValue<string>("DataClassPartnerId"); }
            set { this["DataClassPartnerId"] = value; }
        }

        /// <summary>
        /// The package-id of the DataClass object.
        /// </summary>
        [MetadataProperty]
        public string DataClassPackageId
        {
            get { return GetValue<string>("DataClassPackageId"); }
            set { this["DataClassPackageId"] = value; }
        }

        /// <summary>
        /// The name of the DataClass database-table (Schema.Table).
        /// </summary>
        [MetadataProperty]
        public string DataClassName
        {
            get { return GetValue<string>("DataClassName"); }
            set { this["DataClassName"] = value; }
        }

        /// <summary>
        /// Indicates whether automatic validation is performed on this object.
        /// </summary>
        [MetadataProperty]
        public bool DataClassAutoValidation
        {
            get { return GetValue<bool>("DataClassAutoValidation"); }
            set { this["DataClassAutoValidation"] = value; }
        }

        /// <summary>
        /// Returns the full name of the metadata element
        /// </summary>
        /// <value>The full name of the metadata element.</value>
        public string DataClassFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(DataClassName) && !string.IsNullOrEmpty(DataClassPartnerId) &&
                    !string.IsNullOrEmpty(DataClassPackageId))
                    return Formatting.BuildMetadataSolutionKey(DataClassName, DataClassPartnerId, DataClassPackageId);
                return "";
            }
            // The value is split into name, partner and package, and all three are overwritten
            // even if parsing leaves some of them empty.
            set
            {
                string name;
                string partnerId;
                string packageId;
                Formatting.ParseMetadataSolutionKey(value, out name, out partnerId, out packageId);
                DataClassName = name;
                DataClassPartnerId = partnerId;
                DataClassPackageId = packageId;
            }
        }

        /// <summary>
        /// The DataClass database-field that is the key of the DataClass database-table.
        /// (Needed for foreign data).
        /// </summary>
        [MetadataProperty]
        public string DataClassKeyField
        {
            get { return GetValue<string>("DataClassKeyField"); }
            set { this["DataClassKeyField"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the database field that contains the Matchcode.
        /// </summary>
        /// <value>The name of the database field that contains the Matchcode.</value>
        public string DataClassMatchcodeField
        {
            get { return GetValue<string>("DataClassMatchcodeField"); }
            set { this["DataClassMatchcodeField"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the database field keeping the country-specific flag.
        /// </summary>
        /// <value>The name of the database field keeping the country-specific flag.</value>
        public string DataClassExtField
        {
            get { return GetValue<string>("DataClassExtField"); }
            set { this["DataClassExtField"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the database field containing the country-specific Matchcode.
        /// </summary>
        /// <value>The name of the database field containing the country-specific Matchcode.</value>
        public string DataClassExtMatchcodeField
        {
            get { return GetValue<string>("DataClassExtMatchcodeField"); }
            set { this["DataClassExtMatchcodeField"] = value; }
        }

        /// <summary>
        /// Store for the settings DataClass
        /// </summary>
        public DataClass DataClass
        {
            get { return GetChild<DataClass>("DataClass"); }
            set { SetChild(value, "DataClass"); }
        }

        /// <summary>
        /// The usage of this field must be one of search, insert or update or
        /// a combination of these systems.
        /// </summary>
        public Enumerations.FieldUsage Usage
        {
            get { return GetValue<Enumerations.FieldUsage>("Usage"); }
            set { this["Usage"] = value; }
        }

        /// <summary>
        /// The default value after insert.
        /// </summary>
        public string DefaultValue
        {
            get { return GetValue<string>("DefaultValue"); }
            set { this["DefaultValue"] = value; }
        }

        /// <summary>
        /// Indicates whether the data field is a text field and which type of rich-text
        /// format should be used. Should be initialized with the Enumerations.FormattedTextEnum.None.
        /// </summary>
        public Enumerations.FormattedTextEnum IsFormattedText
        {
            get { return GetValue<Enumerations.FormattedTextEnum>("IsFormattedText"); }
            set { this["IsFormattedText"] = value; }
        }

        /// <summary>
        /// Indicates whether this field is mandatory or not.
        /// </summary>
        /// <value>Indicates whether this field is mandatory or not.</value>
        public bool IsMandatory
        {
            get { return GetValue<bool>("IsMandatory"); }
            set { this["IsMandatory"] = value; }
        }

        /// <summary>
        /// Indicates whether this field is readonly or not.
        /// </summary>
        public bool IsReadOnly
        {
            get { return GetValue<bool>("IsReadOnly"); }
            set { this["IsReadOnly"] = value; }
        }

        /// <summary>
        /// Indicates whether this field is updatable or not.
        /// </summary>
        public bool IsUpdatable
        {
            get { return GetValue<bool>("IsUpdatable"); }
            set { this["IsUpdatable"] = value; }
        }

        /// <summary>
        /// Indicates whether the field is longer visible, but can be
        /// deleted from the database.
        /// </summary>
        [MetadataProperty]
        public bool IsDisabled
        {
            get { return GetValue<bool>("IsDisabled"); }
            set { this["IsDisabled"] = value; }
        }

        /// <summary>
        /// Indicates whether the data entry gets the focus when you use
        /// tabulator.
        /// </summary>
        [MetadataProperty]
        public bool IsTabStop
        {
            get { return GetValue<bool>("IsTabStop"); }
            set { this["IsTabStop"] = value; }
        }

        /// <summary>
        /// Gets or sets a value indicating whether to use (anohter) color for highlighting the displayed entries
        /// like in the exception-list.
        /// </summary>
        /// <value>Indicates whether this field contains an exception-message (and must be highlighted).</value>
        [MetadataProperty]
        public bool DoHighlighting
        {
            get { return GetValue<bool>("DoHighlighting"); }
            set { this["DoHighlighting"] = value; }
        }

        /// <summary>
        /// Gets or sets the partner-id of the data reference object which shows additional data
        /// belonging to this field.
        /// </summary>
        public string DataReferencePartnerId
        {
            get { return GetValue<string>("DataReferencePartnerId"); }
            set { this["DataReferencePartnerId"] = value; }
        }

        /// <summary>
        /// Gets or sets the package-id of the data reference object which shows additional data
        /// belonging to this field.
        /// </summary>
        public string DataReferencePackageId
        {
            get { return GetValue<string>("DataReferencePackageId"); }
            set { this["DataReferencePackageId"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the data reference object which shows additional data
        /// belonging to this field.
        /// </summary>
        public string DataReferenceName
        {
            get { return GetValue<string>("DataReferenceName"); }
            set { this["DataReferenceName"] = value; }
        }

        /// <summary>
        /// Returns the full name of the metadata element
        /// </summary>
        /// <value>The full name of the metadata element.</value>
        public string DataReferenceFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(DataReferenceName) && !string.IsNullOrEmpty(DataReferencePartnerId) &&
                    !string.IsNullOrEmpty(DataReferencePackageId))
                    return Formatting.BuildMetadataSolutionKey(DataReferenceName, DataReferencePartnerId,
                                                               DataReferencePackageId);
                return "";
            }
            set
            {
                string name;
                string partnerId;
                string packageId;
                // As with DataClassFullName, setting this replaces all three reference parts at
                // once.
                Formatting.ParseMetadataSolutionKey(value, out name, out partnerId, out packageId);
                DataReferenceName = name;
                DataReferencePartnerId = partnerId;
                DataReferencePackageId = packageId;
            }
        }

        /// <summary>
        /// Gets or sets the data reference filter definition.
        /// </summary>
        /// <value>The data reference filter.</value>
        [MetadataProperty]
        public string DataReferenceFilter
        {
            get { return GetValue<string>("DataReferenceFilter"); }
            set { this["DataReferenceFilter"] = value; }
        }

        /// <summary>
        /// Gets or sets a XML structure defining which fields shall be getting from the
        /// prior defined data reference.
        /// </summary>
        /// <value>a XML structure defining which fields shall be getting from the
        /// prior defined data reference</value>
        [MetadataProperty]
        public InfoFields DataReferenceInfoFields
        {
            get { return GetChild<InfoFields>("DataReferenceInfoFields", () => new InfoFields()); }
            set { SetChild(value, "DataReferenceInfoFields"); }
        }

        /// <summary>
        /// Gets the complete definition of the reference fields.
        /// </summary>
        /// <value>The definition of the reference fields.</value>
        public DataReference DataReference
        {
            get { return GetChild<DataReference>("DataReference"); }
            set { SetChild(value, "DataReference"); }
        }

        /// <summary>
        /// Gets or sets the name of the .Net-Assembly that defines the service-class to retrieve the
        /// reference facility (e.g for a F4-key-help) dynmically with the Framework.
        /// </summary>
        [MetadataProperty]
        public string DataReferenceServiceAssemblyName
        {
            get { return GetValue<string>("DataReferenceServiceAssemblyName"); }
            set { this["DataReferenceServiceAssemblyName"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the service-class to retrieve the
        /// reference facility (e.g for a F4-key-help) dynmically with the Framework.
        /// </summary>
        [MetadataProperty]
        public string DataReferenceServiceClassName
        {
            get { return GetValue<string>("DataReferenceServiceClassName"); }
            set { this["DataReferenceServiceClassName"] = value; }
        }

        /// <summary>
        /// Gets or sets the parameters to call this DataReferenceService query facility.
        /// </summary>
        /// <value>The data reference service parameters.</value>
        [MetadataProperty]
        public string DataReferenceServiceParameters
        {
            get { return GetValue<string>("DataReferenceServiceParameters"); }
            set { this["DataReferenceServiceParameters"] = value; }
        }

        /// <summary>
        /// Gets or sets the decimal places.
        /// </summary>
        /// <value>The decimal places.</value>
        public Int16 DecimalPlaces
        {
            get { return GetValue<Int16>("DecimalPlaces"); }
            set { this["DecimalPlaces"] = value; }
        }

        /// <summary>
        /// Gets or sets a value indicating whether the number of decimal
        /// places is defined in the parent element.
        /// </summary>
        /// <value>
        /// <c>true</c> if date is defined in the parent; otherwise, <c>false</c>.
        /// </value>
        public bool IsDecimalPlacesDefinitionInParent
        {
            get { return GetValue<bool>("IsDecimalPlacesDefinitionInParent"); }
            set { this["IsDecimalPlacesDefinitionInParent"] = value; }
        }

        /// <summary>
        /// Returns the element that defines the number of decimal places to diplay.
        /// </summary>
        public string DecimalPlacesDefinedByField
        {
            get { return GetValue<string>("DecimalPlacesDefinedByField"); }
            set { this["DecimalPlacesDefinedByField"] = value; }
        }

        /// <summary>
        /// Gets or sets the min value.
        /// </summary>
        /// <value>The min value.</value>
        public string MinValue
        {
            get { return GetValue<string>("MinValue"); }
            set { this["MinValue"] = value; }
        }

        /// <summary>
        /// Gets or sets the max value.
        /// </summary>
        /// <value>The max value.</value>
        public string MaxValue
        {
            get { return GetValue<string>("MaxValue"); }
            set { this["MaxValue"] = value; }
        }

        /// <summary>
        /// Gets or sets the maximum number of characters for a DataType.String-field.
        /// </summary>
        /// <value>The maximum number of characters for a DataType.String-field.</value>
        [MetadataProperty]
        public int MaxLength
        {
            get { return GetValue<int>("MaxLength"); }
            set { this["MaxLength"] = value; }
        }

        /// <summary>
        /// Gets or sets the exact definition of the list (combobox, choice) 
        /// </summary>
        public IndexedList ValueList
        {
            get { return GetChild<IndexedList>("ValueList", () => new IndexedList()); }
            set { SetChild(value, "ValueList"); }
        }

        /// <summary>
        /// Gets or sets the validation expression.
        /// </summary>
        /// <value>The validation expression.</value>
        public string ValidationExpression
        {
            get { return GetValue<string>("ValidationExpression"); }
            set { this["ValidationExpression"] = value; }
        }

        /// <summary>
        /// Gets or sets the validation expression message.
        /// </summary>
        /// <value>The validation expression message.</value>
        public string ValidationExpressionMessage
        {
            get { return GetValue<string>("ValidationExpressionMessage"); }
            set { this["ValidationExpressionMessage"] = value; }
        }

        /// <summary>
        /// Store for text from the Embedded Help
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        public string EmbeddedHelp
        {
            get { return GetValue<string>("EmbeddedHelp"); }
            set { this["EmbeddedHelp"] = value; }
        }

        /// <summary>
        /// Gets or sets name of the function represented by tihs field.
        /// </summary>
        /// <value>The name of the function represented by this field.</value>
        [MetadataProperty]
        public string FunctionName
        {
            get { return GetValue<string>("FunctionName"); }
            set { this["FunctionName"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of the function representing the image
        /// of the function represented by this field.
        /// </summary>
        /// <value>The name of the function representing the image
        /// of the function represented by this field.</value>
        [MetadataProperty]
        public string FunctionImageName
        {
            get { return GetValue<string>("FunctionImageName"); }
            set { this["FunctionImageName"] = value; }
        }

        /// <summary>
        /// Gets or sets name of the function used for tooltipp.
        /// </summary>
        /// <value>The name of the function used for tooltipp.</value>
        [MetadataProperty(IsLocalizable = true)]
        public string FunctionTooltipp
        {
            get { return GetValue<string>("FunctionTooltipp"); }
            set { this["FunctionTooltipp"] = value; }
        }

        /// <summary>
        /// Specifies the name in the database that is represented by
        /// field. If this field contains a reference, the name of the reference is setted.
        /// </summary>
        [MetadataProperty]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                this["Name"] = value;
                // Name is the key element, so a change has to be announced to anything holding
                // this field by its hash.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Specifies the GUI control used to display this field.
        /// </summary>
        [MetadataProperty]
        public virtual Enumerations.UserInterfaceFieldType Type
        {
            get { return GetValue<Enumerations.UserInterfaceFieldType>("Type"); }
            set
            {
                this["Type"] = value;
                // Type also raises a key change, even though it is not among the key elements.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Specifies the localized title of the control.
        /// </summary>
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        /// <summary>
        /// Indicates whether this element is to append to a parent.
        /// </summary>
        /// <value>Indicates whether this element is to append to a parent.</value>
        [MetadataProperty]
        public bool DoAppendTo
        {
            get { return GetValue<bool>("DoAppendTo"); }
            set { this["DoAppendTo"] = value; }
        }

        /// <summary>
        /// Groups the fields into the named group
        /// </summary>
        [MetadataProperty]
        public string GroupName
        {
            get { return GetValue<string>("GroupName"); }
            set { this["GroupName"] = value; }
        }

        /// <summary>
        /// Indicates the way of interpreting the field value.
        /// </summary>
        [MetadataProperty]
        public Enumerations.Functionality Functionality
        {
            get { return GetValue<Enumerations.Functionality>("Functionality"); }
            set { this["Functionality"] = value; }
        }

        /// <summary>
        /// Specifies the position on the editor view to display this field.
        /// </summary>
        [MetadataProperty]
        public int Position
        {
            get { return GetValue<int>("Position"); }
            set { this["Position"] = value; }
        }

        /// <summary>
        /// Specifies whether a field or it's content may be visible on the editor
        /// view.
        /// </summary>
        [MetadataProperty]
        public Enumerations.Visibility Visibility
        {
            get { return GetValue<Enumerations.Visibility>("Visibility"); }
            set { this["Visibility"] = value; }
        }

        /// <summary>
        /// Specifies the number of lines that are within a childs
        /// or Foreign Data control.
        /// </summary>
        [MetadataProperty]
        public int NumberOfLines
        {
            get { return GetValue<int>("NumberOfLines"); }
            set { this["NumberOfLines"] = value; }
        }

        /// <summary>
        /// Gets or sets the name of a field that contains additional unit information about this field.
        /// </summary>
        /// <value>The name of the unit field.</value>
        [MetadataProperty]
        public string UnitField
        {
            get { return GetValue<string>("UnitField"); }
            set { this["UnitField"] = value; }
        }

        /// <summary>
        /// Gets or sets the list of dependents after change.
        /// </summary>
        /// <value>The list of dependents after change.</value>
        public string AfterChangeDependentFieldNames
        {
            get { return GetValue<string>("AfterChangeDependentFieldNames"); }
            set { this["AfterChangeDependentFieldNames"] = value; }
        }

        /// <summary>
        /// Gets or sets the after change.
        /// </summary>
        /// <value>The after change.</value>
        [MetadataProperty]
        public Macros AfterChange
        {
            get { return GetChild<Macros>("AfterChange", () => new Macros()); }
            set { SetChild(value, "AfterChange"); }
        }

        /// <summary>
        /// Gets or sets the after change validation.
        /// </summary>
        /// <value>The after change validation.</value>
        [MetadataProperty]
        public Macros AfterChangeValidation
        {
            get { return GetChild<Macros>("AfterChangeValidation", () => new Macros()); }
            set { SetChild(value, "AfterChangeValidation"); }
        }

        /// <summary>
        /// Gets or sets the after set.
        /// </summary>
        /// <value>The after set.</value>
        [MetadataProperty]
        public Macros AfterSet
        {
            get { return GetChild<Macros>("AfterSet", () => new Macros()); }
            set { SetChild(value, "AfterSet"); }
        }

        /// <summary>
        /// Gets or sets the before search.
        /// </summary>
        /// <value>The before search.</value>
        [MetadataProperty]
        public Macros BeforeSearch
        {
            get { return GetChild<Macros>("BeforeSearch", () => new Macros()); }
            set { SetChild(value, "BeforeSearch"); }
        }

        /// <summary>
        /// Gets or sets the after search.
        /// </summary>
        /// <value>The after search.</value>
        [MetadataProperty]
        public Macros AfterSearch
        {
            get { return GetChild<Macros>("AfterSearch", () => new Macros()); }
            set { SetChild(value, "AfterSearch"); }
        }

        public override void Validate()
        {
            // The own properties are checked before the base properties, while EvalValidate
            // collects the base ones first, so the first error thrown may differ from the first
            // one listed.
            Validate("Name");
            Validate("Type");
            Validate("Position");
            Validate("Visibility");

            base.Validate();
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> validationExceptions = base.EvalValidate();
            EvalValidate(validationExceptions, "Name");
            EvalValidate(validationExceptions, "Type");
            EvalValidate(validationExceptions, "Position");
            EvalValidate(validationExceptions, "Visibility");
            return validationExceptions;
        }

        public override void Validate(string propertyName)
        {
            // An element that only appends to an existing one is checked solely on its appending
            // properties (Name, Position, Visibility, DoAppendTo and the base list); all other
            // properties are skipped, even the base checks.
            if (DoAppendTo && !GetPropertiesForAppending().Contains(propertyName))
            {
                return;
            }

            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName(propertyName, Name, true);
                    break;

                case "GroupName":
                    ValidationHelper.ValidateName(propertyName, GroupName, true);
                    break;

                case "Type":
                    if (Type == Enumerations.UserInterfaceFieldType.None)
                        throw new ValidationNullException(propertyName);
                    break;

                case "Position":
                    ValidationHelper.ValidateNegativeValue(propertyName, Position);
                    break;

                case "NumberOfLines":
                    // Child fields allow 4 to 40 lines and all other types 1 to 12, for example 3
                    // lines passes for a Field but fails for a Child.
                    var minLines = Type == Enumerations.UserInterfaceFieldType.Child ? 4 : 1;
                    var maxLines = Type == Enumerations.UserInterfaceFieldType.Child ? 40 : 12;
                    ValidationHelper.ValidateRange(propertyName, NumberOfLines, minLines, maxLines);
                    break;

                case "Visibility":
                    // Negative values and zero pass, and among the positive values only Forbidden
                    // and Hidden are accepted; any other positive value throws.
                    if (Visibility > 0 &&
                        Visibility != Enumerations.Visibility.Forbidden &&
                        Visibility != Enumerations.Visibility.Hidden &&
                        Visibility != 0)
                        throw new ValidationException(propertyName, Visibility,
                                                      string.Format(Resources.Error_Visibility, Visibility));
                    break;

                case "Functionality":
                    // Any functionality other than None is allowed only on a plain Field type.
                    if (Functionality != Enumerations.Functionality.None &&
                        Type != Enumerations.UserInterfaceFieldType.Field)
                        throw new ValidationException(propertyName, Functionality,
                                                      string.Format(Resources.Error_Functionality, "Functionality"));
                    break;

                case "FunctionName":
                    // The function name and the image name require each other: when one is set,
                    // the other must be present too.
                    if (!string.IsNullOrEmpty(FunctionImageName))
                        ValidationHelper.NullValidation(propertyName, FunctionName);
                    ValidationHelper.StringLengthValidation(propertyName, FunctionName, 50);
                    break;

                case "FunctionImageName":
                    if (!string.IsNullOrEmpty(FunctionName))
                        ValidationHelper.NullValidation(propertyName, FunctionImageName);
                    ValidationHelper.ValidateFilenameChars(propertyName, FunctionImageName);
                    ValidationHelper.StringLengthValidation(propertyName, FunctionImageName, 70);
                    break;
            }
        }

        /// <summary>
        /// Validates input for this field.
        /// </summary>
        /// <param name="value">The value to validate</param>
        /// <param name="useCurrentCulture">If is <c>true</c> decimal values are validated in correct culture.</param>
        /// <returns>Returns the error message if validation fails, otherwise empty string.</returns>
        public string ValidateInput(string value, bool useCurrentCulture)
        {
            string errorMessage = "";
            // A mandatory value made only of white space counts as missing, while for optional
            // values only null or empty skips the checks below.
            if (IsMandatory && string.IsNullOrWhiteSpace(value))
                errorMessage = Resources.Error_Mandatory;
            else
            {
                if (!string.IsNullOrEmpty(value))
                {
                    // Every failure, including conversion errors from the comparisons, is turned
                    // into its message text, so the caller gets a string and never an exception.
                    try
                    {
                        // The type check comes first so that the minimum, maximum and list
                        // comparisons only receive values of the declared type.
                        if (!ValidateDataType.Validate(value, DataType, useCurrentCulture))
                            throw new ValidationException("Value", value, Resources.Error_InvalidChars);
                        // The bounds are inclusive: a value equal to MinValue or MaxValue passes.
                        if (!string.IsNullOrEmpty(MinValue))
                            ValidationHelper.CompareValues(Title, Convert.ToInt32(DataType), value, MinValue,
                                                           ComparerEnum.CompareGreaterEqual, ValidationExpressionMessage);
                        if (!string.IsNullOrEmpty(MaxValue))
                            ValidationHelper.CompareValues(Title, Convert.ToInt32(DataType), value, MaxValue,
                                                           ComparerEnum.CompareLessEqual, ValidationExpressionMessage);
                        ValidationHelper.CheckValueList(Title, Convert.ToInt32(DataType), value, ValueList,
                                                        ValidationExpressionMessage);
                    }
                    catch (Exception ex)
                    {
                        errorMessage = ex.Message;
                    }
                }
            }
            return errorMessage;
        }

        /// <summary>
        /// Gets a list of properties which should be searched for when appending yon the <see cref="T:IDataContainerElement"/>.
        /// </summary>
        /// <returns>Returns a list of properties which should be searched for when appending yon the
        ///          <see cref="T:IDataContainerElement"/>.</returns>
        public override List<string> GetPropertiesForAppending()
        {
            // These properties are the only ones validated for an appending element, so removing
            // one here also turns off its validation.
            var appendingProperties = base.GetPropertiesForAppending();
            appendingProperties.Add("Name");
            appendingProperties.Add("Position");
            appendingProperties.Add("Visibility");
            appendingProperties.Add("DoAppendTo");
            return appendingProperties;
        }
    }
}

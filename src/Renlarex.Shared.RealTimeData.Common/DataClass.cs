/*
 * Holds the metadata definition of one data class: its key data types, the search part and
 * function set it refers to, SQL fragments and field names for lookups, search provider
 * assembly/class pairs, an input mask and locators. Each scalar is stored in the base container
 * under a string key equal to its property name, and each object value is stored as a named child
 * through GetChild/SetChild. The parameterless and capacity constructors register the key elements
 * and write four starting values, while the container constructor only registers the key elements.
 * Validate() checks a fixed list of properties and stops at the first exception, while
 * EvalValidate gathers exceptions into a list. The per-property rules in Validate(string) tie
 * several settings to DataTypeKey and DataTypeKey2.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Package type whose values are read and written by string key through the base container;
    /// DataClasses below is a set of these.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataClass : PackageBase
    {
        /// <summary>
        /// Equals the number of Fill calls in Initialize and is added to the requested capacity, so
        /// a DataClass built with capacity 0 asks the base for room for 4 values.
        /// </summary>
        private const int DefaultValueCount = 4;
        /// <summary>
        /// Value names that together identify a data class. Name is set here, and its setter calls
        /// OnKeyChanged; PartnerId and PackageId are read from the base, as ToString shows.
        /// </summary>
        private static readonly string[] _keyElements = { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Chains to the capacity constructor so that Initialize still runs with no extra capacity.
        /// </summary>
        public DataClass()
            : this(0, 0)
        {
        }

        /// <summary>
        /// The base is sized for the four starting values plus the caller's capacity before
        /// Initialize writes those values.
        /// </summary>
        public DataClass(int capacity, int childrenCapacity)
            : base(DefaultValueCount + capacity, childrenCapacity)
        {
            Initialize();
        }

        /// <summary>
        /// Wraps an existing container and registers the key elements only; Initialize is not
        /// called, so none of the four starting values are written here and values come from the
        /// container.
        /// </summary>
        public DataClass(IDataContainerElement container) : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Registers the key elements first, then writes starting values that match the
        /// DefaultValue of the DataTypeKey, DataTypeKey2, IsKeyVisible and IsKey2Visible
        /// attributes.
        /// </summary>
        private void Initialize()
        {
            this.SetKeyElements(_keyElements);

            Fill("DataTypeKey",Enumerations.KeyDataType.String);
            Fill("DataTypeKey2",Enumerations.Key2DataType.Undefined);
            Fill("IsKeyVisible", true);
            Fill("IsKey2Visible", true);
        }

        [MetadataProperty]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set
            {
                // The new name is stored before OnKeyChanged runs, because Name is a key element
                // and anything the notification reads must see the new value.
                this["Name"] = value;

                OnKeyChanged();
            }
        }

        [MetadataProperty]
        public string AppendToPartnerId
        {
            get { return GetValue<string>("AppendToPartnerId"); }
            set
            {
                this["AppendToPartnerId"] = value;
            }
        }

        [MetadataProperty]
        public string AppendToPackageId
        {
            get { return GetValue<string>("AppendToPackageId"); }
            set
            {
                this["AppendToPackageId"] = value;
            }
        }

        [MetadataProperty(IsLocalizable = true)]
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        /// <summary>
        /// Drives the cross-property rules in Validate(string): Undefined is rejected; TAN requires
        /// DataTypeKey2 to be Undefined and both KeyForFormattingKey and KeyForInputTokens to be 0;
        /// Integer and String require KeyForFormattingKey to be above 0.
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.KeyDataType.String)]
        public Enumerations.KeyDataType DataTypeKey
        {
            get { return GetValue<Enumerations.KeyDataType>("DataTypeKey"); }
            set { this["DataTypeKey"] = value; }
        }

       /// <summary>
       /// Undefined means no second key. While it is Undefined, FieldNameKey2 and
       /// SqlQueryMatchcode2 must be empty, or validation fails.
       /// </summary>
       [MetadataProperty(DefaultValue = Enumerations.Key2DataType.Undefined)]
       public Enumerations.Key2DataType DataTypeKey2
        {
            get { return GetValue<Enumerations.Key2DataType>("DataTypeKey2"); }
            set { this["DataTypeKey2"] = value; }
        }

        /// <summary>
        /// A fresh instance starts with DataTypeKey String, so this must be set above 0 before
        /// validation of this property passes.
        /// </summary>
        [MetadataProperty]
       public int KeyForFormattingKey
        {
            get { return GetValue<int>("KeyForFormattingKey"); }
            set { this["KeyForFormattingKey"] = value; }
        }

        [MetadataProperty]
        public int KeyForInputTokens
        {
            get { return GetValue<int>("KeyForInputTokens"); }
            set { this["KeyForInputTokens"] = value; }
        }

        [MetadataProperty(DefaultValue = true)]
        public bool IsKeyVisible
        {
            get { return GetValue<bool>("IsKeyVisible"); }
            set { this["IsKeyVisible"] = value; }
        }

        [MetadataProperty(DefaultValue = true)]
        public bool IsKey2Visible
        {
            get { return GetValue<bool>("IsKey2Visible"); }
            set { this["IsKey2Visible"] = value; }
        }


        [MetadataProperty]
        public string DataSearchPartPartnerId
        {
            get { return GetValue<string>("DataSearchPartPartnerId"); }
            set { this["DataSearchPartPartnerId"] = value; }
        }

        [MetadataProperty]
        public string DataSearchPartPackageId
        {
            get { return GetValue<string>("DataSearchPartPackageId"); }
            set { this["DataSearchPartPackageId"] = value; }
        }

        [MetadataProperty]
        public string DataSearchPartName
        {
            get { return GetValue<string>("DataSearchPartName"); }
            set { this["DataSearchPartName"] = value; }
        }

        /// <summary>
        /// Builds the combined key only when name, partner id and package id are all non-empty;
        /// otherwise it returns an empty string, not null. Example: name and partner id set but
        /// package id empty gives "".
        /// </summary>
        public string DataSearchPartFullName
        {
            get
            {
                return (!String.IsNullOrEmpty(this.DataSearchPartName) && !String.IsNullOrEmpty(this.DataSearchPartPartnerId) && !String.IsNullOrEmpty(this.DataSearchPartPackageId))
                           ? Formatting.BuildMetadataSolutionKey(this.DataSearchPartName, this.DataSearchPartPartnerId, this.DataSearchPartPackageId)
                           : "";
            }
        }

        /// <summary>
        /// Read without a factory, so this can return null, unlike InputMask and Locators.
        /// </summary>
        [CanBeNull]
        public FunctionSet FunctionSet
        {
            get { return GetChild<FunctionSet>("FunctionSet"); }
            set { SetChild(value, "FunctionSet"); }
        }

        [MetadataProperty]
        public string FunctionSetPartnerId
        {
            get { return GetValue<string>("FunctionSetPartnerId"); }
            set { this["FunctionSetPartnerId"] = value; }
        }

        [MetadataProperty]
        public string FunctionSetPackageId
        {
            get { return GetValue<string>("FunctionSetPackageId"); }
            set { this["FunctionSetPackageId"] = value; }
        }

        [MetadataProperty]
        public string FunctionSetName
        {
            get { return GetValue<string>("FunctionSetName"); }
            set { this["FunctionSetName"] = value; }

        }

        /// <summary>
        /// Same rule as DataSearchPartFullName: all three function set parts must be non-empty,
        /// otherwise the result is "".
        /// </summary>
        public string FunctionSetFullName
        {
            get
            {
                return (!String.IsNullOrEmpty(this.FunctionSetName) && !String.IsNullOrEmpty(this.FunctionSetPartnerId) && !String.IsNullOrEmpty(this.FunctionSetPackageId))
                           ? Formatting.BuildMetadataSolutionKey(this.FunctionSetName,
                                                                 this.FunctionSetPartnerId,
                                                                 this.FunctionSetPackageId)
                           : "";
            }
        }

        /// <summary>
        /// Read without a factory, so it can be null. Validate(string) has no case for it, so only
        /// the base check runs for this name.
        /// </summary>
        [MetadataProperty]
        public FunctionSetActivations FunctionSetActivationList
        {
            get { return GetChild<FunctionSetActivations>("FunctionSetActivationList"); }
            set { SetChild(value, "FunctionSetActivationList"); }
        }

        [MetadataProperty]
        public bool UseGlobalDatabase
        {
            get { return GetValue<bool>("UseGlobalDatabase"); }
            set { this["UseGlobalDatabase"] = value; }
        }

        [MetadataProperty]
        public string Tables
        {
            get { return GetValue<string>("Tables"); }
            set { this["Tables"] = value; }
        }

        [MetadataProperty]
        public string WhereClause
        {
            get { return GetValue<string>("WhereClause"); }
            set { this["WhereClause"] = value; }
        }

        [MetadataProperty]
        public string FieldNameKey
        {
            get { return GetValue<string>("FieldNameKey"); }
            set { this["FieldNameKey"] = value; }
        }

        [MetadataProperty]
        public string FieldNameKey2
        {
            get { return GetValue<string>("FieldNameKey2"); }
            set { this["FieldNameKey2"] = value; }
        }

        [MetadataProperty]
        public string SqlQueryMatchcode
        {
            get { return GetValue<string>("SqlQueryMatchcode"); }
            set { this["SqlQueryMatchcode"] = value; }
        }

        [MetadataProperty]
        public string SqlQueryMatchcode2
        {
            get { return GetValue<string>("SqlQueryMatchcode2"); }
            set { this["SqlQueryMatchcode2"] = value; }
        }

        /// <summary>
        /// Has no MetadataProperty attribute, is not in either validation list, and is not linked
        /// to the matchcode queries by anything in this class.
        /// </summary>
        public bool HasMatchcode
        {
            get { return GetValue<bool>("HasMatchcode"); }
            set { this["HasMatchcode"] = value; }
        }

        [MetadataProperty]
        public string SearchProvider1AssemblyName
        {
            get { return GetValue<string>("SearchProvider1AssemblyName"); }
            set { this["SearchProvider1AssemblyName"] = value; }
        }

        [MetadataProperty]
        public string SearchProvider1ClassName
        {
            get { return GetValue<string>("SearchProvider1ClassName"); }
            set { this["SearchProvider1ClassName"] = value; }
        }

        [MetadataProperty]
        public string SearchProvider2AssemblyName
        {
            get { return GetValue<string>("SearchProvider2AssemblyName"); }
            set { this["SearchProvider2AssemblyName"] = value; }
        }

        [MetadataProperty]
        public string SearchProvider2ClassName
        {
            get { return GetValue<string>("SearchProvider2ClassName"); }
            set { this["SearchProvider2ClassName"] = value; }
        }

        /// <summary>
        /// The getter supplies a factory, so reading it on an instance without an input mask
        /// creates one. It is not in either validation list.
        /// </summary>
        public InputMask InputMask
        {
            get { return GetChild("InputMask", () => new InputMask()); }
            set { this.SetChild(value, "InputMask"); }
        }

        /// <summary>
        /// Has no MetadataProperty attribute and is not validated here.
        /// </summary>
        public string DataClassFilterValues
        {
            get { return GetValue<string>("DataClassFilterValues"); }
            set { this["DataClassFilterValues"] = value; }
        }

        /// <summary>
        /// The getter creates an empty Locators when none is stored, yet the validation case still
        /// checks for null before using it.
        /// </summary>
        [MetadataProperty]
        public Locators Locators
        {
            get { return GetChild("Locators", () => new Locators()); }
            set { SetChild(value, "Locators"); }
        }

        [MetadataProperty]
        public string SqlQueryActiveField
        {
            get { return GetValue<string>("SqlQueryActiveField"); }
            set { this["SqlQueryActiveField"] = value; }
        }

        /// <summary>
        /// Calls Validate(string) for each name in this order and stops at the first exception.
        /// Names without a case in the switch, such as PartnerId, PackageId, the function set parts
        /// and SqlQueryMatchcode, get only the base check. AppendToPartnerId, AppendToPackageId,
        /// UseGlobalDatabase, WhereClause and SqlQueryActiveField are not listed.
        /// </summary>
        public override void Validate()
        {
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            Validate("DataTypeKey");
            Validate("DataTypeKey2");
            Validate("KeyForFormattingKey");
            Validate("KeyForInputTokens");
            Validate("DataSearchPartPartnerId");
            Validate("DataSearchPartPackageId");
            Validate("DataSearchPartName");
            Validate("FunctionSetPartnerId");
            Validate("FunctionSetPackageId");
            Validate("FunctionSetName");
            Validate("FunctionSetActivationList"); // Attention could be null
            Validate("Tables");
            Validate("FieldNameKey");
            Validate("FieldNameKey2");
            Validate("SqlQueryMatchcode");
            Validate("SqlQueryMatchcode2");
            Validate("SearchProvider1AssemblyName");
            Validate("SearchProvider2AssemblyName");
            Validate("Locators");
        }
        
        /// <summary>
        /// Starts from the base's collection and passes each listed name together with that same
        /// collection to the two-argument overload, then returns the collection. Unlike Validate(),
        /// this list does not name PartnerId or PackageId.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> exceptionCollection = base.EvalValidate();

            // validation on some selected properties            
            EvalValidate(exceptionCollection, "Name");
            EvalValidate(exceptionCollection, "Title");
            EvalValidate(exceptionCollection, "DataTypeKey");
            EvalValidate(exceptionCollection, "DataTypeKey2");
            EvalValidate(exceptionCollection, "KeyForFormattingKey");
            EvalValidate(exceptionCollection, "KeyForInputTokens");
            EvalValidate(exceptionCollection, "DataSearchPartPartnerId");
            EvalValidate(exceptionCollection, "DataSearchPartPackageId");
            EvalValidate(exceptionCollection, "DataSearchPartName");
            EvalValidate(exceptionCollection, "FunctionSetPartnerId");
            EvalValidate(exceptionCollection, "FunctionSetPackageId");
            EvalValidate(exceptionCollection, "FunctionSetName");
            EvalValidate(exceptionCollection, "FunctionSetActivationList"); // Attention could be null
            EvalValidate(exceptionCollection, "Tables");
            EvalValidate(exceptionCollection, "FieldNameKey");
            EvalValidate(exceptionCollection, "FieldNameKey2");
            EvalValidate(exceptionCollection, "SqlQueryMatchcode");
            EvalValidate(exceptionCollection, "SqlQueryMatchcode2");
            EvalValidate(exceptionCollection, "SearchProvider1AssemblyName");
            EvalValidate(exceptionCollection, "SearchProvider2AssemblyName");
            EvalValidate(exceptionCollection, "Locators");

            return exceptionCollection;
        }

        /// <summary>
        /// Runs the base check first, then the rule for the given name. Rules read other
        /// properties' current values, so the outcome depends on the state at call time, not on the
        /// order the values were set.
        /// </summary>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName("Name", this.Name, true);
                    break;
                case "Title":
                    ValidationHelper.NullValidation("Title", this.Title);
                    ValidationHelper.StringLengthValidation("Title", this.Title, MetadataConstants.MaxTitleLength);
                    break;
                case "DataTypeKey":
                    // Undefined is reported as a missing value, so a data class must always state
                    // its key type.
                    if (this.DataTypeKey == Enumerations.KeyDataType.Undefined)
                        throw new ValidationNullException("DataTypeKey");
                    break;
                case "DataTypeKey2":
                    // With a TAN key, any second key type other than Undefined is an error.
                    if ((this.DataTypeKey == Enumerations.KeyDataType.TAN) && (this.DataTypeKey2 != Enumerations.Key2DataType.Undefined))
                        throw new ValidationException("DataTypeKey2", this.DataTypeKey2, Resources.Error_DataTypeKey2);
                    break;
                case "KeyForFormattingKey":
                    // Example: DataTypeKey String and KeyForFormattingKey 0 reaches the
                    // Integer/String check and fails because it is not above 0; DataTypeKey TAN
                    // with value 3 fails the equal-zero check. Other key types get only the
                    // negative-value check.
                    ValidationHelper.ValidateNegativeValue("KeyForFormattingKey", this.KeyForFormattingKey);
                    if ((this.DataTypeKey == Enumerations.KeyDataType.TAN) && (this.KeyForFormattingKey != 0))
                        throw new ValidationException("KeyForFormattingKey", this.KeyForFormattingKey, Resources.Error_KeyForFormattingKeyEqualZero);
                    if ((this.DataTypeKey == Enumerations.KeyDataType.Integer) || (this.DataTypeKey == Enumerations.KeyDataType.String))
                    {
                        if (this.KeyForFormattingKey <= 0)
                            throw new ValidationException("KeyForFormattingKey", this.KeyForFormattingKey, Resources.Error_KeyForFormattingKeyGreaterZero);
                    }
                    break;
                case "KeyForInputTokens":
                    ValidationHelper.ValidateNegativeValue("KeyForInputTokens", this.KeyForInputTokens);
                    // Same TAN rule as the formatting key, and it reuses the same error resource.
                    if ((this.DataTypeKey == Enumerations.KeyDataType.TAN) && (this.KeyForInputTokens != 0))
                        throw new ValidationException("KeyForInputTokens", this.KeyForInputTokens, Resources.Error_KeyForFormattingKeyEqualZero);
                    break;
                case "DataSearchPartPartnerId":
                    // The three search part values are required here, with maximum lengths of 10
                    // for the partner id and 20 for the package id, while the function set parts
                    // have no case.
                    ValidationHelper.NullValidation("DataSearchPartPartnerId", this.DataSearchPartPartnerId);
                    ValidationHelper.StringLengthValidation("DataSearchPartPartnerId", this.DataSearchPartPartnerId, 10);
                    break;
                case "DataSearchPartPackageId":
                    ValidationHelper.NullValidation("DataSearchPartPackageId", this.DataSearchPartPackageId);
                    ValidationHelper.StringLengthValidation("DataSearchPartPackageId", this.DataSearchPartPackageId, 20);
                    break;
                case "DataSearchPartName":
                    ValidationHelper.NullValidation("DataSearchPartName", this.DataSearchPartName);
                    // Besides the null check, the name must pass the same name rules that are
                    // applied to Name.
                    ValidationHelper.ValidateName("DataSearchPartName", this.DataSearchPartName, true);
                    break;
                // FunctionSetPartnerId, FunctionSetPackageId, FunctionSetName are CanBeNull
                case "Tables":
                    // Only presence is checked; the content of Tables is not inspected here.
                    ValidationHelper.NullValidation("Tables", this.Tables);
                    break;
                case "FieldNameKey":
                    // Required, with a length limit of 255.
                    ValidationHelper.NullValidation(propertyName, this.FieldNameKey);
                    ValidationHelper.StringLengthValidation(propertyName, this.FieldNameKey, 255);
                    break;
                case "FieldNameKey2":
                    // Optional, but a non-empty second key field needs DataTypeKey2 to be set to
                    // something other than Undefined.
                    ValidationHelper.StringLengthValidation(propertyName, this.FieldNameKey2, 255);
                    if (!String.IsNullOrEmpty(this.FieldNameKey2))
                        if (this.DataTypeKey2 == Enumerations.Key2DataType.Undefined)
                            throw new ValidationException(propertyName, this.FieldNameKey2, Resources.Error_FieldNameKey2);
                    break;
                case "SqlQueryMatchcode2":
                    // A non-empty second matchcode query needs DataTypeKey2 to be set, just like
                    // FieldNameKey2.
                    if (!String.IsNullOrEmpty(this.SqlQueryMatchcode2))
                        if (this.DataTypeKey2 == Enumerations.Key2DataType.Undefined)
                            throw new ValidationException(propertyName, this.SqlQueryMatchcode2, Resources.Error_SqlQueryMatchcode2);
                    break;
                // Both names share one case, so validating either one checks the assembly/class
                // pair together. The validation lists name only the assembly properties, which
                // reaches the same check.
                case "SearchProvider1AssemblyName":
                case "SearchProvider1ClassName":
                    ValidationHelper.ValidateAssemblyAndClass("SearchProvider1AssemblyName", this.SearchProvider1AssemblyName, "SearchProvider1ClassName", this.SearchProvider1ClassName);
                    break;
                case "SearchProvider2AssemblyName":
                case "SearchProvider2ClassName":
                    ValidationHelper.ValidateAssemblyAndClass("SearchProvider2AssemblyName", this.SearchProvider2AssemblyName, "SearchProvider2ClassName", this.SearchProvider2ClassName);
                    break;
                case "Locators":
                    // Copies the locators with ToList before the loop, and each entry's Validate
                    // throws on its first failure, which ends the whole call.
                    if (this.Locators != null && this.Locators.Count > 0)
                    {
                        foreach (Locator entry in this.Locators.ToList<Locator>())
                        {
                            entry.Validate();
                        }
                    }
                    break;
            }
        }

        /// <summary>
        /// Shows the key values partner id, package id and name.
        /// </summary>
        public override string ToString()
        {
            return String.Format("DataClass: PartnerId={0}, PackageId={1}, Name={2}",
                                 this.PartnerId, this.PackageId, this.Name);
        }
     
    }

    /// <summary>
    /// Set of DataClass items with a ToString that reports the count.
    /// </summary>
    [Serializable]
    public class DataClasses : DataContainerSet<DataClass>
    {
        public DataClasses()
        {
        }

        public DataClasses(IDataContainerElement element)
            : base(element)
        {
        }

        public override string ToString()
        {
            return String.Format("DataClasses: Count={0}", Count);
        }
    }

}

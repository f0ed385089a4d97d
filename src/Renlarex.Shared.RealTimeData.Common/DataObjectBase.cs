using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using ValidationException = Renlarex.Shared.RealTimeData.Common.Exceptions.ValidationException;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Base class for data objects
    /// </summary>
    [Serializable, MetadataType]
    public class DataObjectBase : LicensedElement
    {
        /// <summary>
        /// The parameterless and capacity constructors reserve two extra value slots for the two
        /// license flag fields that Initialize fills.
        /// </summary>
        private const int DefaultValuesCount = 2;
        /// <summary>
        /// Name, PartnerId and PackageId together identify an instance, so two objects with the
        /// same Name in different packages stay distinct.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Constructor
        /// </summary>
        public DataObjectBase()
            : this(0, 0)
        {

        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="capacity"></param>
        /// <param name="childrenCapacity"></param>
        public DataObjectBase(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // This applies the key elements and the flag defaults, unlike the container
            // constructor, which sets keys only and leaves the values to the container.
            Initialize();
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="container"></param>
        public DataObjectBase(IDataContainerElement container)
            : base(container)
        {
            // The key elements are set without filling the flags, because the values come from the
            // existing container.
            SetKeyElements(_keyElements);
        }

        private void Initialize()
        {
            SetKeyElements(_keyElements);

            // Both license flags start at 0, so a fresh object carries no license options until
            // they are set explicitly.
            Fill("LicenseOptionFlags", 0);
            Fill("SageLicenseOptionFlags", 0);
        }

        /// <summary>
        /// All countries
        /// </summary>
        public override ComparableEnum<Enumerations.Country> Country
        {
            // A data object always applies to every country, and the setter discards any assigned
            // value, so this property never varies.
            get { return Enumerations.Country.All; }
            set { }
        }

        /// <summary>
        /// Gets or sets the Name
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            // Name is part of the key, so a change must be announced for any keyed lookup to
            // follow the new value.
            set { this["Name"] = value; OnKeyChanged(); }
        }

        /// <summary>
        /// Gets or sets the Title
        /// </summary>
        [MetadataProperty(IsIndex = true, IsLocalizable = true)]
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        /// <summary>
        /// Gets or sets the GroupName.
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string GroupName
        {
            get { return GetValue<string>("GroupName"); }
            set { this["GroupName"] = value; }
        }

        /// <summary>
        /// Gets or sets the group
        /// </summary>
        public Group Group
        {
            get { return GetChild<Group>("Group"); }
            set { SetChild(value, "Group"); }
        }

        /// <summary>
        /// Id of partner to append the object to
        /// </summary>
        [MetadataProperty]
        public string AppendToPartnerId
        {
            get { return GetValue<string>("AppendToPartnerId"); }
            set { this["AppendToPartnerId"] = value; }
        }

        /// <summary>
        /// Id of package to append the object to
        /// </summary>
        [MetadataProperty]
        public string AppendToPackageId
        {
            get { return GetValue<string>("AppendToPackageId"); }
            set { this["AppendToPackageId"] = value; }
        }

        /// <summary>
        /// Optional name of XML file containing user defined fields.
        /// </summary>
        [MetadataProperty]
        public string UserDefinedFieldsSource
        {
            get { return GetValue<string>("UserDefinedFieldsSource"); }
            set { this["UserDefinedFieldsSource"] = value; }
        }

        /// <summary>
        /// Evaluated user defined fields
        /// </summary>
        public UserDefinedFields UserDefinedFields
        {
            get
            {
                // A new collection is built on every read, so changes made to the returned list
                // are not kept on the object.
                UserDefinedFields fields = new UserDefinedFields();
                if (!string.IsNullOrEmpty(UserDefinedFieldsSource))
                {
                    // At most one field is produced, and it holds the source file name itself; an
                    // empty or null source yields an empty collection.
                    fields.Add(new UserDefinedField() { Name = UserDefinedFieldsSource });
                }
                return fields;
            }
        }

        /// <summary>
        /// Gets or sets the property indicating if the data must be written exclusively.
        /// </summary>
        [MetadataProperty]
        public bool EditOnlyExistingData
        {
            get { return GetValue<bool>("EditOnlyExistingData"); }
            set { this["EditOnlyExistingData"] = value; }
        }

        /// <summary>
        /// First field of primary key
        /// </summary>
        [MetadataProperty]
        public string PrimaryKeyField1
        {
            get { return GetValue<string>("PrimaryKeyField1"); }
            set { this["PrimaryKeyField1"] = value; }
        }

        /// <summary>
        /// Second field of primary key
        /// </summary>
        [MetadataProperty]
        public string PrimaryKeyField2
        {
            get { return GetValue<string>("PrimaryKeyField2"); }
            set { this["PrimaryKeyField2"] = value; }
        }

        /// <summary>
        /// Third field of primary key
        /// </summary>
        [MetadataProperty]
        public string PrimaryKeyField3
        {
            get { return GetValue<string>("PrimaryKeyField3"); }
            set { this["PrimaryKeyField3"] = value; }
        }

        /// <summary>
        /// Type of primary key definition
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.PrimaryKeyType.Variable)]
        public Enumerations.PrimaryKeyType PrimaryKeyType1
        {
            get { return GetValue<Enumerations.PrimaryKeyType>("PrimaryKeyType1"); }
            set { this["PrimaryKeyType1"] = value; }
        }

        /// <summary>
        /// Type of primary key definition
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.PrimaryKeyType.Variable)]
        public Enumerations.PrimaryKeyType PrimaryKeyType2
        {
            get { return GetValue<Enumerations.PrimaryKeyType>("PrimaryKeyType2"); }
            set { this["PrimaryKeyType2"] = value; }
        }

        /// <summary>
        /// Type of primary key definition
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.PrimaryKeyType.Variable)]
        public Enumerations.PrimaryKeyType PrimaryKeyType3
        {
            get { return GetValue<Enumerations.PrimaryKeyType>("PrimaryKeyType3"); }
            set { this["PrimaryKeyType3"] = value; }
        }

        /// <summary>
        /// Value of predefined primary key
        /// </summary>
        [MetadataProperty]
        public string PrimaryKeyValue1
        {
            get { return GetValue<string>("PrimaryKeyValue1"); }
            set { this["PrimaryKeyValue1"] = value; }
        }

        /// <summary>
        /// Value of predefined primary key
        /// </summary>
        [MetadataProperty]
        public string PrimaryKeyValue2
        {
            get { return GetValue<string>("PrimaryKeyValue2"); }
            set { this["PrimaryKeyValue2"] = value; }
        }

        /// <summary>
        /// Value of predefined primary key
        /// </summary>
        [MetadataProperty]
        public string PrimaryKeyValue3
        {
            get { return GetValue<string>("PrimaryKeyValue3"); }
            set { this["PrimaryKeyValue3"] = value; }
        }

        /// <summary>
        /// Gets or sets the optional data service assembly name 
        /// </summary>
        [MetadataProperty]
        public string DataServiceAssemblyName
        {
            get { return GetValue<string>("DataServiceAssemblyName"); }
            set { this["DataServiceAssemblyName"] = value; }
        }

        /// <summary>
        /// Gets or sets the class name of the optional custom data service.
        /// </summary>
        [MetadataProperty]
        public string DataServiceClassName
        {
            get { return GetValue<string>("DataServiceClassName"); }
            set { this["DataServiceClassName"] = value; }
        }

        /// <summary>
        /// A field counts as a primary key only when it matches one of the three key fields, that
        /// field is not empty, and its type is Variable; any other field of a named data class is a
        /// foreign key. With no class name the result is always None. Example: PrimaryKeyField1 =
        /// "Id" with type Variable makes "Id" PrimaryKey, while "CustomerId" becomes ForeignKey. A
        /// null data argument throws only when dataClassName is not empty.
        /// </summary>
        public static Enumerations.FieldUsage ComputeFieldUsage(string fieldname, string dataClassName, DataObjectBase data)
        {
            Enumerations.FieldUsage usage = Enumerations.FieldUsage.None;
            if (!string.IsNullOrEmpty(dataClassName))
            {
                if ((data.PrimaryKeyField1 == fieldname && !string.IsNullOrEmpty(data.PrimaryKeyField1) && data.PrimaryKeyType1 == Enumerations.PrimaryKeyType.Variable) ||
                    (data.PrimaryKeyField2 == fieldname && !string.IsNullOrEmpty(data.PrimaryKeyField2) && data.PrimaryKeyType2 == Enumerations.PrimaryKeyType.Variable) ||
                    (data.PrimaryKeyField3 == fieldname && !string.IsNullOrEmpty(data.PrimaryKeyField3) && data.PrimaryKeyType3 == Enumerations.PrimaryKeyType.Variable))
                {
                    usage = Enumerations.FieldUsage.PrimaryKey;
                }
                else
                {
                    usage = Enumerations.FieldUsage.ForeignKey;
                }
            }
            return usage;
        }

        /// <summary>
        /// Before updating a record, this macro is called.
        /// </summary>    
        [MetadataProperty]
        public Macros BeforeUpdate
        {
            // A getter that finds no stored macro list creates an empty one, so callers never
            // receive null for the macro hooks.
            get { return GetChild<Macros>("BeforeUpdate", () => new Macros()); }
            set { SetChild(value, "BeforeUpdate"); }
        }

        /// <summary>
        /// Before deleting a record, this macro is called.
        /// </summary>    
        [MetadataProperty]
        public Macros BeforeDelete
        {
            get { return GetChild<Macros>("BeforeDelete", () => new Macros()); }
            set { SetChild(value, "BeforeDelete"); }
        }

        /// <summary>
        /// After inserting a record, this macro is called.
        /// </summary>    
        [MetadataProperty]
        public Macros AfterInsert
        {
            get { return GetChild<Macros>("AfterInsert", () => new Macros()); }
            set { SetChild(value, "AfterInsert"); }
        }

        /// <summary>
        /// After updating a record, this macro is called.
        /// </summary>    
        [MetadataProperty]
        public Macros AfterUpdate
        {
            get { return GetChild<Macros>("AfterUpdate", () => new Macros()); }
            set { SetChild(value, "AfterUpdate"); }
        }

        /// <summary>
        /// After deleting a record, this macro is called.
        /// </summary>    
        [MetadataProperty]
        public Macros AfterDelete
        {
            get { return GetChild<Macros>("AfterDelete", () => new Macros()); }
            set { SetChild(value, "AfterDelete"); }
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override void Validate()
        {
            base.Validate();

            Validate("Name");
            Validate("Title");
            Validate("GroupName");
            Validate("AppendToPartnerId");
            Validate("AppendToPackageId");
            Validate("UserDefinedFieldsSource");
            Validate("DataServiceAssemblyName");
            Validate("DataServiceClassName");
            Validate("BeforeUpdate");
            Validate("BeforeDelete");
            Validate("AfterInsert");
            Validate("AfterUpdate");
            Validate("AfterDelete");
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> exceptions = base.EvalValidate();

            EvalValidate(exceptions, "Name");
            EvalValidate(exceptions, "Title");
            EvalValidate(exceptions, "GroupName");
            EvalValidate(exceptions, "AppendToPartnerId");
            EvalValidate(exceptions, "AppendToPackageId");
            EvalValidate(exceptions, "UserDefinedFieldsSource");
            EvalValidate(exceptions, "DataServiceAssemblyName");
            EvalValidate(exceptions, "DataServiceClassName");
            EvalValidate(exceptions, "BeforeUpdate");
            EvalValidate(exceptions, "BeforeDelete");
            EvalValidate(exceptions, "AfterInsert");
            EvalValidate(exceptions, "AfterUpdate");
            EvalValidate(exceptions, "AfterDelete");

            return exceptions;
        }

        /// <summary>
        /// Validates a specific property
        /// </summary>
        /// <param name="propertyName"></param>
        public override void Validate(string propertyName)
        {
            // When AppendToPackageId is set, only the properties listed for appending are
            // validated, and all other properties are skipped along with the base checks.
            if (!string.IsNullOrEmpty(AppendToPackageId) && !GetPropertiesForAppending().Contains(propertyName))
                return;

            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName(propertyName, Name, true);
                    break;
                case "Title":
                    ValidationHelper.NullValidation(propertyName, Title);
                    // A title longer than 70 characters is rejected; a null title fails the
                    // earlier null check.
                    ValidationHelper.StringLengthValidation(propertyName, Title, 70);
                    break;
                case "GroupName":
                    ValidationHelper.ValidateName(propertyName, GroupName, true);
                    break;
                case "AppendToPartnerId":
                    // Partner ids are capped at 10 characters and package ids at 20, which matches
                    // the limits in DataStructureReference.
                    ValidationHelper.StringLengthValidation(propertyName, AppendToPartnerId, 10);
                    break;
                case "AppendToPackageId":
                    ValidationHelper.StringLengthValidation(propertyName, AppendToPackageId, 20);
                    break;
                case "DataServiceAssemblyName":
                case "DataServiceClassName":
                    // Both properties run the same combined check, so the assembly name and class
                    // name are validated as a pair whichever one triggered it.
                    ValidationHelper.ValidateAssemblyAndClass(propertyName, DataServiceAssemblyName, propertyName, DataServiceClassName);
                    break;
                case "UserDefinedFieldsSource":
                    break;
            }
        }

        /// <summary>
        /// Returns indexed properties which must be readonly, if AppendToPackageId is filled.
        /// </summary>
        /// <returns></returns>
        public override List<string> GetPropertiesForAppending()
        {
            // The base list is extended rather than replaced, so the inherited append-only
            // properties keep their effect.
            List<string> propertyNames = base.GetPropertiesForAppending();

            propertyNames.Add("Name");
            propertyNames.Add("AppendToPartnerId");
            propertyNames.Add("AppendToPackageId");
            propertyNames.Add("GroupName");

            return propertyNames;
        }
    }
}

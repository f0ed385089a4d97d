using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Defines the structure of a data record.
    /// </summary>
    [System.Serializable]
    [MetadataType()]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1064")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2227:CollectionPropertiesShouldBeReadOnly", Justification = "Is not possible with serialization")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
    public class DataRecord : DataObjectBase
    {
        /// <summary>
        /// Key name of the "does not exist" message; the value contains a spelling that differs
        /// from the constant's own name, so callers have to match this string exactly as written.
        /// </summary>
        public const string DataRecordDoestNotExist = "DataRecord_DoesNotExist";

        /// <summary>
        /// The default number of (scalar) values to be passed to the constructor for optimal performance.
        /// </summary>
        private const int DefaultValuesCount = 7;
        /// <summary>
        /// The default number of (array-based) child elements to be passed to the constructor for optimal performance.
        /// </summary>
        private const int DefaultChildrenCount = 2;

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecord"/> class.
        /// </summary>
        public DataRecord()
            : this(capacity: 0, childrenCapacity: 0)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecord"/> class.
        /// </summary>
        /// <param name="capacity">The initial capacity of this data container.</param>
        /// <param name="childrenCapacity">The initial capacity of data containers within this data container.</param>
        public DataRecord(int capacity, int childrenCapacity)
            : base(
                capacity: capacity + DefaultValuesCount,
                childrenCapacity: childrenCapacity + DefaultChildrenCount)
        {
            // Only the capacity constructor fills defaults; the container constructor wraps
            // existing data and leaves its stored values untouched.
            Initialize();
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecord"/> class.
        /// </summary>
        /// <param name="container">The container.</param>
        public DataRecord(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// Initializes the values.
        /// </summary>
        private void Initialize()
        {
            // Default values for a newly created record: the global database is not used, all
            // three primary keys are variable, both detail collections start empty and both
            // license flag sets start at zero.
            Fill("UseGlobalDatabase", false);
            Fill("PrimaryKeyType1", Enumerations.PrimaryKeyType.Variable);
            Fill("PrimaryKeyType2", Enumerations.PrimaryKeyType.Variable);
            Fill("PrimaryKeyType3", Enumerations.PrimaryKeyType.Variable);
            FillChild("DetailDataRecords", new DataRecords());
            FillChild("DetailDataRecordReferences", new DataRecordReferences());
            Fill("LicenseOptionFlags", 0);
            Fill("SageLicenseOptionFlags", 0);
        }

        #region GetChild, SetChild with localizable children
        /// <summary>
        /// Returns or sets the fields of the data record.
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        public DataRecordFields Fields
        {
            get
            {
                // The factory builds a localizable field list; it appears to run only when the
                // child is absent, so any Fields assigned through the setter keep their own
                // IsLocalizable setting.
                return GetChild("Fields", () => new DataRecordFields { IsLocalizable = true });
            }
            set
            {
                this.SetChild(value, "Fields");
            }
        }
        #endregion GetChild, SetChild with localizable children

        #region GetValue, set
        /// <summary>
        /// Returns or sets the class name to be used for the history table.
        /// </summary>
        [MetadataProperty()]
        public string ClassNameForHistoryTable1
        {
            get
            {
                return this.GetValue<string>("ClassNameForHistoryTable1");
            }
            set
            {
                this["ClassNameForHistoryTable1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the class name to be used for the history table.
        /// </summary>
        [MetadataProperty()]
        public string ClassNameForHistoryTable2
        {
            get
            {
                return this.GetValue<string>("ClassNameForHistoryTable2");
            }
            set
            {
                this["ClassNameForHistoryTable2"] = value;
            }
        }

        /// <summary>
        /// Returns or sets a comma delimited list of keys which are used to create the history list or display name of the virtual entity in the web application.
        /// </summary>
        [MetadataProperty()]
        public string ClassKeysForHistoryTable1
        {
            get
            {
                return this.GetValue<string>("ClassKeysForHistoryTable1");
            }
            set
            {
                this["ClassKeysForHistoryTable1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets a comma delimited list of keys which are used to create the history list or display name of the virtual entity in the web application.
        /// </summary>
        [MetadataProperty()]
        public string ClassKeysForHistoryTable2
        {
            get
            {
                return this.GetValue<string>("ClassKeysForHistoryTable2");
            }
            set
            {
                this["ClassKeysForHistoryTable2"] = value;
            }
        }

        /// <summary>
        /// An expression for the EvalPropertyChanged call
        /// </summary>
        public string UserDefinedFieldsSource
        {
            get
            {
                // Always returns an empty string, and the setter throws the value away; nothing is
                // stored under this name.
                return string.Empty;
            }
            set
            {
            }
        }
        #endregion GetValue, set

        #region GetChild, SetChild
        /// <summary>
        /// Returns or sets the sources for user-defined fields of the data classs.
        /// </summary>
        [MetadataProperty()]
        public UserDefinedFields UserDefinedFieldsSources
        {
            get
            {
                return this.GetChild("UserDefinedFieldsSources", () => new UserDefinedFields());
            }
            set
            {
                this.SetChild(value, "UserDefinedFieldsSources");
            }
        }

        /// <summary>
        /// Returns or sets the user-defined fields of the data classs.
        /// </summary>
        public UserDefinedFields UserDefinedFields
        {
            get
            {
                // A fresh list is built on every read, so adding to or editing the result never
                // changes the record. Each entry carries only the Name of its source, so every
                // other property of the source is dropped.
                UserDefinedFields udfs = new UserDefinedFields();
                if (UserDefinedFieldsSources != null)
                {
                    foreach (UserDefinedField udfSource in UserDefinedFieldsSources)
                    {
                        UserDefinedField udf = new UserDefinedField();
                        udf.Name = udfSource.Name;
                        udfs.Add(udf);
                    }
                }
                return udfs;
            }
        }
        #endregion GetChild, SetChild

        #region GetValue, set
        /// <summary>
        /// Returns or sets the first table of this data record.
        /// </summary>
        [MetadataProperty()]
        public string Table1
        {
            get
            {
                return this.GetValue<string>("Table1");
            }
            set
            {
                this["Table1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the second table of this data record.
        /// </summary>
        [MetadataProperty()]
        public string Table2
        {
            get
            {
                return this.GetValue<string>("Table2");
            }
            set
            {
                this["Table2"] = value;
            }
        }

        /// <summary>
        /// Returns or sets a value that indicates whether the data records shall be handled by a left join or an inner join.
        /// </summary>
        [MetadataProperty()]
        public bool DoLeftJoin
        {
            get
            {
                return this.GetValue<bool>("DoLeftJoin");
            }
            set
            {
                this["DoLeftJoin"] = value;
            }
        }

        /// <summary>
        /// Defines the record delete process that will be used for deletion.
        /// </summary>
        [MetadataProperty(
            DefaultValue = Enumerations.RecordDeleteMethod.DeleteTable2First
            )]
        public Enumerations.RecordDeleteMethod RecordDeleteMethod
        {
            get
            {
                return this.GetValue<Enumerations.RecordDeleteMethod>("RecordDeleteMethod");
            }
            set
            {
                this["RecordDeleteMethod"] = value;
            }
        }

        /// <summary>
        /// Returns or sets whether this data record shall be find within the other database.
        /// </summary>
        [MetadataProperty()]
        public bool UseGlobalDatabase
        {
            get
            {
                return this.GetValue<bool>("UseGlobalDatabase");
            }
            set
            {
                this["UseGlobalDatabase"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the field to be filtered for the mandant value in table 1.
        /// </summary>
        [MetadataProperty()]
        public string MandantFieldTable1
        {
            get
            {
                return this.GetValue<string>("MandantFieldTable1");
            }
            set
            {
                this["MandantFieldTable1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the field to be filtered for the mandant value in table 2.
        /// </summary>
        [MetadataProperty()]
        public string MandantFieldTable2
        {
            get
            {
                return this.GetValue<string>("MandantFieldTable2");
            }
            set
            {
                this["MandantFieldTable2"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the row version field in table 1.
        /// </summary>
        [MetadataProperty()]
        public string RowVersionFieldTable1
        {
            get
            {
                return this.GetValue<string>("RowVersionFieldTable1");
            }
            set
            {
                this["RowVersionFieldTable1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the row version field in table 2.
        /// </summary>
        [MetadataProperty()]
        public string RowVersionFieldTable2
        {
            get
            {
                return this.GetValue<string>("RowVersionFieldTable2");
            }
            set
            {
                this["RowVersionFieldTable2"] = value;
            }
        }
        #endregion GetValue, set

        #region GetChild, SetChild with localizable children
        /// <summary>
        /// Returns or sets the structure of the order table.
        /// </summary>
        [MetadataProperty()]
        public OrderFields Order
        {
            get
            {
                // Like Fields, an order list created here starts out localizable.
                return this.GetChild("Order", () => new OrderFields { IsLocalizable = true });
            }
            set
            {
                this.SetChild(value, "Order");
            }
        }
        #endregion GetChild, SetChild with localizable children

        /// <summary>
        /// The field references to detailed tables.
        /// </summary>
        [MetadataProperty()]
        public DataRecordReferences DetailDataRecordReferences
        {
            get
            {
                return this.GetChild("DetailDataRecordReferences", () => new DataRecordReferences());
            }
            set
            {
                this.SetChild(value, "DetailDataRecordReferences");
            }
        }

        /// <summary>
        /// The data classes same as master class which depends on OWB.
        /// </summary>
        [MetadataProperty()]
        public DataRecords DetailDataRecords
        {
            get
            {
                return this.GetChild("DetailDataRecords", () => new DataRecords());
            }
            set
            {
                this.SetChild(value, "DetailDataRecords");
            }
        }

        /// <summary>
        /// Defines a user-defined record delete process that will be used for al deletion.
        /// </summary>
        [MetadataProperty()]
        public Enumerations.DoRecordDeleteMethod DoRecordDeleteMethod
        {
            get
            {
                return this.GetValue<Enumerations.DoRecordDeleteMethod>("DoRecordDeleteMethod");
            }
            set
            {
                this["DoRecordDeleteMethod"] = value;
            }
        }

        /// <summary>
        /// Data copy options specific for the RTD tool.
        /// </summary>
        [MetadataProperty()]
        public DataCopyOptions DataCopyOptions
        {
            get
            {
                return this.GetChild("DataCopyOptions", () => new DataCopyOptions());
            }
            set
            {
                this.SetChild(value, "DataCopyOptions");
            }
        }

        /// <summary>
        /// Returns or sets the column name to be used for Referenced Query filter
        /// </summary>
        [MetadataProperty()]
        public string DataClassFilterValues
        {
            get
            {
                return this.GetValue<string>("DataClassFilterValues");
            }
            set
            {
                this["DataClassFilterValues"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the column name to be used for Template Access
        /// </summary>
        [MetadataProperty()]
        public string SupportTemplateFlaggedBy
        {
            get
            {
                return this.GetValue<string>("SupportTemplateFlaggedBy");
            }
            set
            {
                this["SupportTemplateFlaggedBy"] = value;
            }
        }

        #region Validate methods
        /// <summary>
        /// Validates the values.
        /// </summary>
        /// <exception cref="ValidationException">The validation failed with a validation exception.</exception>
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1720:IdentifiersShouldNotContainTypeNames", MessageId = "Double")]
        public override void Validate()
        {
            // Base validation runs first, so its failures are reported before any failure from
            // this class.
            base.Validate();

            // The order of these calls sets which error is thrown first when several properties
            // are invalid. Each call may return at once when AppendToPackageId is set (see
            // Validate(string)). UserDefinedFieldsSources does not appear here, so its case is
            // checked only when that name is passed explicitly.
            Validate("AppendToPartnerId");
            Validate("AppendToPackageId");
            Validate("Table1");
            Validate("Table2");
            Validate("MandantFieldTable1");
            Validate("MandantFieldTable2");
            Validate("PrimaryKeyField1");
            Validate("PrimaryKeyField2");
            Validate("PrimaryKeyField3");
            Validate("PrimaryKeyValue1");
            Validate("PrimaryKeyValue2");
            Validate("PrimaryKeyValue3");
            Validate("RowVersionFieldTable1");
            Validate("RowVersionFieldTable2");
            Validate("DetailDataRecordReferences");
            Validate("Fields");
            Validate("ClassKeysForHistoryTable1");
            Validate("ClassKeysForHistoryTable2");

            // Appending packages skip the field-list and primary-key checks below, because their
            // structure may differ from the original package.
            if (!string.IsNullOrEmpty(AppendToPackageId))
            {
                // These fields are only allowed for directory based packages in order to permit appending data with a different structure.
                return;
            }

            // Field validations
            if (Fields == null || Fields.Count == 0)
            {
                // A record that does not append must have at least one field.
                throw new ValidationRequiredCollectionEmptyException("Fields");
            }

            foreach (DataRecordField field in Fields)
            {
                // The primary-key lookups do not depend on the loop variable, so they repeat for
                // every field; they behave the same as a single check placed before the loop. The
                // lookup ignores case, so "ID" matches a field named "id".
                if (!string.IsNullOrEmpty(PrimaryKeyField1))
                {
                    DataRecordField field1 = Fields.GetField(PrimaryKeyField1);
                    if (field1 == null)
                    {
                        throw new ValidationException("PrimaryKeyField1", PrimaryKeyField1, Resources.MissingPrimaryKeyField_nFormat(1));
                    }
                }
                if (!string.IsNullOrEmpty(PrimaryKeyField2))
                {
                    DataRecordField field2 = Fields.GetField(PrimaryKeyField2);
                    if (field2 == null)
                    {
                        throw new ValidationException("PrimaryKeyField2", PrimaryKeyField2, Resources.MissingPrimaryKeyField_nFormat(2));
                    }
                }
                if (!string.IsNullOrEmpty(PrimaryKeyField3))
                {
                    DataRecordField field3 = Fields.GetField(PrimaryKeyField3);
                    if (field3 == null)
                    {
                        throw new ValidationException("PrimaryKeyField3", PrimaryKeyField3, Resources.MissingPrimaryKeyField_nFormat(3));
                    }
                }

                // Field validation
                field.Validate();
            }
        }

        /// <summary>
        /// Validates the values in a evaluating mode.
        /// </summary>
        /// <returns>
        /// A list of validation exceptions for all validatable properties.
        /// </returns>
        [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Naming", "CA1720:IdentifiersShouldNotContainTypeNames", MessageId = "Double")]
        public override System.Collections.Generic.SortedList<string, ValidationException> EvalValidate()
        {
            // Collects errors instead of throwing. ClassKeysForHistoryTable1/2 are not evaluated
            // here, unlike in Validate(). This assumes the base EvalValidate calls the
            // Validate(string) override, which ends at the first error for each property.
            System.Collections.Generic.SortedList<string, ValidationException> validationExceptions = base.EvalValidate();
            
            EvalValidate(validationExceptions, "AppendToPartnerId");
            EvalValidate(validationExceptions, "AppendToPackageId");
            EvalValidate(validationExceptions, "Table1");
            EvalValidate(validationExceptions, "Table2");
            EvalValidate(validationExceptions, "MandantFieldTable1");
            EvalValidate(validationExceptions, "MandantFieldTable2");
            EvalValidate(validationExceptions, "PrimaryKeyField1");
            EvalValidate(validationExceptions, "PrimaryKeyField2");
            EvalValidate(validationExceptions, "PrimaryKeyField3");
            EvalValidate(validationExceptions, "PrimaryKeyValue1");
            EvalValidate(validationExceptions, "PrimaryKeyValue2");
            EvalValidate(validationExceptions, "PrimaryKeyValue3");
            EvalValidate(validationExceptions, "RowVersionFieldTable1");
            EvalValidate(validationExceptions, "RowVersionFieldTable2");
            EvalValidate(validationExceptions, "DetailDataRecordReferences");
            EvalValidate(validationExceptions, "Fields");

            // The same early exit for appending packages as in Validate().
            if (!string.IsNullOrEmpty(AppendToPackageId))
            {
                // These fields are only allowed for directory based packages in order to permit appending data with a different structure.
                return validationExceptions;
            }

            // Field validations
            if (Fields == null || Fields.Count == 0)
            {
                AddValidationError(validationExceptions, new ValidationRequiredCollectionEmptyException("Fields"));
            }
            else
            {
                // All three missing-key errors can be collected together, where Validate() stops
                // at the first.
                if (!string.IsNullOrEmpty(PrimaryKeyField1))
                {
                    DataRecordField field1 = Fields.GetField(PrimaryKeyField1);
                    if (field1 == null)
                    {
                        AddValidationError(validationExceptions, new ValidationException("PrimaryKeyField1", PrimaryKeyField1, Resources.MissingPrimaryKeyField_nFormat(1)));
                    }
                }
                if (!string.IsNullOrEmpty(PrimaryKeyField2))
                {
                    DataRecordField field2 = Fields.GetField(PrimaryKeyField2);
                    if (field2 == null)
                    {
                        AddValidationError(validationExceptions, new ValidationException("PrimaryKeyField2", PrimaryKeyField2, Resources.MissingPrimaryKeyField_nFormat(2)));
                    }
                }
                if (!string.IsNullOrEmpty(PrimaryKeyField3))
                {
                    DataRecordField field3 = Fields.GetField(PrimaryKeyField3);
                    if (field3 == null)
                    {
                        AddValidationError(validationExceptions, new ValidationException("PrimaryKeyField3", PrimaryKeyField3, Resources.MissingPrimaryKeyField_nFormat(3)));
                    }
                }

                // Field evaluation validation.
                ExecuteEvalValidateForList(validationExceptions, "Fields", Fields.ToList());
            }

            return validationExceptions;
        }

        /// <summary>
        /// Validates the value of the specified property.
        /// </summary>
        /// <param name="propertyName">Name of the property to be checked.</param>
        /// <exception cref="ValidationException">The validation failed with a validation exception.</exception>
        public override void Validate(string propertyName)
        {
            // When appending, only the names returned by GetPropertiesForAppending are checked;
            // every other property, including the base checks, is skipped.
            if(!string.IsNullOrEmpty(AppendToPackageId) && !GetPropertiesForAppending().Contains(propertyName)){
                // These fields are not relevant for directory based packages that are used for appending data because their structure might be different than the original one.
                return;
            }

            base.Validate(propertyName);
            switch (propertyName)
            {
                case "AppendToPartnerId":
                    // Length limits: partner id 10, package id 20, table names 255, mandant fields
                    // 20, key fields and row-version fields 50, key values 255.
                    ValidationHelper.StringLengthValidation("AppendToPartnerId", AppendToPartnerId, 10);
                    break;
                case "AppendToPackageId":
                    ValidationHelper.StringLengthValidation("AppendToPackageId", AppendToPackageId, 20);
                    break;
                case "Table1":
                    // Table1, PrimaryKeyField1 and RowVersionFieldTable1 are required; their
                    // second-table and secondary counterparts may be empty.
                    ValidationHelper.NullValidation("Table1", Table1);
                    ValidationHelper.StringLengthValidation("Table1", Table1, MetadataConstants.MaxTableLength);
                    break;
                case "Table2":
                    ValidationHelper.StringLengthValidation("Table2", Table2, MetadataConstants.MaxTableLength);
                    break;
                case "MandantFieldTable1":
                    ValidationHelper.StringLengthValidation("MandantFieldTable1", MandantFieldTable1, 20);
                    break;
                case "MandantFieldTable2":
                    // The dependency on Table2 is checked before the length, so a value that is
                    // too long and has no Table2 reports the dependency error.
                    if (!string.IsNullOrEmpty(MandantFieldTable2) && string.IsNullOrEmpty(Table2))
                    {
                        throw new ValidationException("MandantFieldTable2", MandantFieldTable2, Resources.ErrorMandantFieldTable2IsDependentFromTable2);
                    }
                    ValidationHelper.StringLengthValidation("MandantFieldTable2", MandantFieldTable2, 20);
                    break;
                case "PrimaryKeyField1":
                    ValidationHelper.NullValidation("PrimaryKeyField1", PrimaryKeyField1);
                    ValidationHelper.StringLengthValidation("PrimaryKeyField1", PrimaryKeyField1, MetadataConstants.MaxPrimaryKeyFieldLength);
                    break;
                case "PrimaryKeyField2":
                    ValidationHelper.StringLengthValidation("PrimaryKeyField2", PrimaryKeyField2, MetadataConstants.MaxPrimaryKeyFieldLength);
                    break;
                case "PrimaryKeyField3":
                    ValidationHelper.StringLengthValidation("PrimaryKeyField3", PrimaryKeyField3, MetadataConstants.MaxPrimaryKeyFieldLength);
                    break;
                case "PrimaryKeyValue1":
                    ValidationHelper.StringLengthValidation("PrimaryKeyValue1", PrimaryKeyValue1, MetadataConstants.MaxPrimaryKeyValueLength);
                    break;
                case "PrimaryKeyValue2":
                    ValidationHelper.StringLengthValidation("PrimaryKeyValue2", PrimaryKeyValue2, MetadataConstants.MaxPrimaryKeyValueLength);
                    break;
                case "PrimaryKeyValue3":
                    ValidationHelper.StringLengthValidation("PrimaryKeyValue3", PrimaryKeyValue3, MetadataConstants.MaxPrimaryKeyValueLength);
                    break;
                case "RowVersionFieldTable1":
                    ValidationHelper.NullValidation("RowVersionFieldTable1", RowVersionFieldTable1);
                    ValidationHelper.StringLengthValidation("RowVersionFieldTable1", RowVersionFieldTable1, MetadataConstants.MaxRowVersionFieldTableLength);
                    break;
                case "RowVersionFieldTable2":
                    ValidationHelper.StringLengthValidation("RowVersionFieldTable2", RowVersionFieldTable2, MetadataConstants.MaxRowVersionFieldTableLength);
                    // Here the order is reversed: the length is checked first, then the dependency
                    // on Table2.
                    if (!string.IsNullOrEmpty(RowVersionFieldTable2) && string.IsNullOrEmpty(Table2))
                    {
                        throw new ValidationException("RowVersionFieldTable2", RowVersionFieldTable2, Resources.ErrorRowVersionFieldTable2IsDependentFromTable2);
                    }
                    break;
                case "ClassKeysForHistoryTable1":
                    // A history class name needs a matching key list. Keys without a class name
                    // are allowed.
                    if (!string.IsNullOrEmpty(ClassNameForHistoryTable1) && string.IsNullOrEmpty(ClassKeysForHistoryTable1))
                    {
                        throw new ValidationException("ClassKeysForHistoryTable1", ClassKeysForHistoryTable1, Resources.Error_ClassKeysForHistoryTable);
                    }
                    break;
                case "ClassKeysForHistoryTable2":
                    if (!string.IsNullOrEmpty(ClassNameForHistoryTable2) && string.IsNullOrEmpty(ClassKeysForHistoryTable2))
                    {
                        throw new ValidationException("ClassKeysForHistoryTable2", ClassKeysForHistoryTable2, Resources.Error_ClassKeysForHistoryTable);
                    }
                    break;
                case "DetailDataRecordReferences":
                    // Reference names must be unique and must not clash with field names. Every
                    // reference is validated before any field names are compared.
                    if (DetailDataRecordReferences != null && DetailDataRecordReferences.Count > 0)
                    {
                        List<string> existingReferences = new List<string>();
                        foreach (DataRecordReference reference in DetailDataRecordReferences)
                        {
                            // Validate reference
                            reference.Validate();

                            // The comparison is case-sensitive, unlike GetField, so "Id" and "ID"
                            // do not count as duplicates here.
                            if (existingReferences.Contains(reference.VirtualFieldName))
                            {
                                throw new ValidationException(propertyName, DetailDataRecordReferences.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, reference.VirtualFieldName));
                            }

                            existingReferences.Add(reference.VirtualFieldName);
                        }

                        // Check for existing names of references in Fields
                        if (Fields != null && Fields.Count > 0)
                        {
                            // A clash between two fields is also caught here, because field names
                            // are added to the same list as they are checked.
                            foreach (DataRecordField field in Fields)
                            {
                                if (existingReferences.Contains(field.Name))
                                {
                                    throw new ValidationException(propertyName, Fields.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, field.Name));
                                }

                                existingReferences.Add(field.Name);
                            }
                        }
                    }
                    break;
                case "Fields":
                    // The mirror of the reference check: fields are validated and checked for
                    // duplicates first, then each reference name is compared against them. With
                    // both checks present, a name clash is caught no matter which property is
                    // validated first.
                    if (Fields != null && Fields.Count > 0)
                    {
                        List<string> existingFields = new List<string>();
                        foreach (DataRecordField field in Fields)
                        {
                            // Validate field
                            field.Validate();

                            if (existingFields.Contains(field.Name))
                            {
                                throw new ValidationException(propertyName, Fields.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, field.Name));
                            }

                            existingFields.Add(field.Name);
                        }

                        // Check for existing names of fields in references
                        if (DetailDataRecordReferences != null && DetailDataRecordReferences.Count > 0)
                        {
                            foreach (DataRecordReference reference in DetailDataRecordReferences)
                            {
                                if (existingFields.Contains(reference.VirtualFieldName))
                                {
                                    throw new ValidationException(propertyName, DetailDataRecordReferences.ToString(), string.Format(Resources.FieldOrReferenceAlreadyExists, reference.VirtualFieldName));
                                }

                                existingFields.Add(reference.VirtualFieldName);
                            }
                        }
                    }
                    break;
                case "UserDefinedFieldsSources":
                    if (UserDefinedFieldsSources != null)
                    {
                        // At most two sources are allowed. Example: three sources fail, two pass.
                        if (UserDefinedFieldsSources.Count > 2)
                        {
                            throw new ValidationException(propertyName, UserDefinedFieldsSources.ToString(), Resources.Error_DataRecord_UserDefinedFieldSources);
                        }

                        foreach (UserDefinedField udfSource in UserDefinedFieldsSources)
                        {
                            // A source may not point to another table; any non-empty OtherTable is
                            // rejected.
                            if (!string.IsNullOrEmpty(udfSource.OtherTable))
                            {
                                throw new ValidationException(propertyName, UserDefinedFieldsSources.ToString(), Resources.Error_DataRecord_UserDefinedFieldSource);
                            }
                        }
                    }
                    break;
            }
        }
        #endregion Validate methods

        #region GetPropertiesForAppending method
        /// <summary>
        /// Returns all properties which are relevant for appending data to this package item.
        /// </summary>
        /// <returns>A list of property names.</returns>
        public override List<string> GetPropertiesForAppending()
        {
            List<string> properties = base.GetPropertiesForAppending();

            // Fields and references stay checked when appending, so field names and the clash
            // rules between fields and references still apply. Note that the "Fields" case runs
            // field.Validate() on every field.
            properties.Add("Fields");
            properties.Add("DetailDataRecordReferences");

            return properties;
        }
        #endregion GetPropertiesForAppending method

        #region ToString method
        /// <summary>
        /// Returns a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            // Identifies the record by partner, package and name, for use in logs and error
            // messages.
            return string.Format("DataRecord: PartnerId={0}, PackageId={1}, Name={2}", PartnerId, PackageId, Name);
        }
        #endregion ToString method
    }
}

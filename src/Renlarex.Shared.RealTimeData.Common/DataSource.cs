/*
 * Describes one query definition: its settings, its list of fields and an optional business
 * process, all stored as named values and child objects on the LicensedElement base. Each property
 * reads and writes a base entry under its own name; some child getters pass a factory, others can
 * return null. Validate throws at the first rule broken, while EvalValidate runs largely the same
 * rules but collects errors in a sorted list. GetRecordLimit combines FetchFactor, the page size
 * and MustRetrieveAllRecords. MustRetrieveAllRecords is built from the business process flags, the
 * sort order derived in OrderFields, and the filters on calculated fields.
 */
namespace Renlarex.Shared.RealTimeData.Common
{
    #region using

    using System;
    using System.Collections.Generic;
    using System.Linq;

    using Renlarex.Core.Tools;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
    using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;
    using Renlarex.Shared.RealTimeData.Common.Utilities;

    #endregion using

    /// <summary>
    /// Each stored property keeps its getter and setter on the same string key, its own name. If
    /// the two strings differ, a stored value is no longer read back.
    /// </summary>
    [MetadataType]
    [Serializable]
    public class DataSource : LicensedElement
    {
        #region Definitions

        /// <summary>
        /// Passed to SetKeyElements by both constructor paths. Name has its own setter here, which
        /// calls OnKeyChanged. PartnerId and PackageId have no property in this class, but Validate
        /// and EvalValidate still check them by name.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Added to the caller's capacity before it reaches the base constructor. For example,
        /// DataSource() passes 0 + 11 and 0.
        /// </summary>
        private const int DefaultValuesCount = 11;

        #endregion Definitions

        #region Ctor

        /// <summary>
        /// Delegates to the capacity constructor, so a new instance also gets the key elements and
        /// the defaults from Initialize.
        /// </summary>
        public DataSource()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Initialize runs after the base constructor, so the base storage exists before the
        /// defaults are filled into it.
        /// </summary>
        public DataSource(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            Initialize();
        }

        /// <summary>
        /// This path sets the key elements but does not call Initialize, so no defaults are filled.
        /// Values such as FetchFactor come only from what the supplied container holds.
        /// </summary>
        public DataSource(Renlarex.Core.Data.IDataContainerElement container)
            : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// The key elements are set before any defaults are filled, matching the order used by the
        /// container constructor, which sets them as well.
        /// </summary>
        private void Initialize()
        {
            this.SetKeyElements(_keyElements);

            // set the default values for those properties, we want to initialize
            this.Fill("UseDistinct", false);
            // The cast stores a short, the same type the SqlTop getter asks for with
            // GetValue<short>.
            this.Fill("SqlTop", (short)0);
            this.Fill("SortDesc", false);
            this.Fill("TotalLine", Enumerations.TotalLineType.Disabled);
            this.Fill("LicenseOptionFlags", 0);
            this.Fill("SageLicenseOptionFlags", 0);
            // FetchFactor is filled here with 1, and the FetchFactor property reads this stored
            // value, so it starts at 1 unless it is set.
            this.Fill("FetchFactor", 1);
        }

        #endregion Ctor

        #region Properties

        /// <summary>
        /// The multiplier applied to the page size in GetRecordLimit. A value of zero or less makes
        /// GetRecordLimit return -1, whatever the page size.
        /// </summary>
        public int FetchFactor
        {
            get
            {
                return GetValue<int>("FetchFactor");
            }

            set
            {
                this["FetchFactor"] = value;
            }
        }

        #region overriden

        /// <summary>
        /// Always reports Enumerations.Country.All. The setter ignores the assigned value, so a
        /// data source never carries a specific country through this property.
        /// </summary>
        public override ComparableEnum<Enumerations.Country> Country
        {
            get { return (ComparableEnum<Enumerations.Country>)Enumerations.Country.All; }
            set { }
        }

        #endregion overriden

        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            get
            {
                return GetValue<string>("Name");
            }

            // Name is one of the key elements, so OnKeyChanged follows the store. No other setter
            // in this class calls it.
            set
            {
                this["Name"] = value;
                this.OnKeyChanged();
            }
        }

        [MetadataProperty(IsIndex = true, IsLocalizable = true)]
        [SDataProperty(IsLocalized = true)]
        public string Title
        {
            get
            {
                return GetValue<string>("Title");
            }

            set
            {
                this["Title"] = value;
            }
        }

        [MetadataProperty(IsIndex = true)]
        public string GroupName
        {
            get
            {
                return GetValue<string>("GroupName");
            }

            set
            {
                this["GroupName"] = value;
            }
        }

        /// <summary>
        /// No factory is passed here, unlike the Fields or NamedParameters getters. Callers must
        /// allow for a null result.
        /// </summary>
        public Group Group
        {
            get
            {
                return GetChild<Group>("Group");
            }

            set
            {
                SetChild(value, "Group");
            }
        }

        [MetadataProperty]
        public string Tables
        {
            get
            {
                return GetValue<string>("Tables");
            }

            set
            {
                this["Tables"] = value;
            }
        }

        [MetadataProperty(DefaultValue = false)]
        public bool UseDistinct
        {
            get
            {
                return GetValue<bool>("UseDistinct");
            }

            set
            {
                this["UseDistinct"] = value;
            }
        }

        [MetadataProperty(DefaultValue = 0)]
        public short SqlTop
        {
            get
            {
                return GetValue<short>("SqlTop");
            }

            set
            {
                this["SqlTop"] = value;
            }
        }

        [MetadataProperty]
        public string WhereClause
        {
            get
            {
                return GetValue<string>("WhereClause");
            }

            set
            {
                this["WhereClause"] = value;
            }
        }

        [MetadataProperty]
        public string GroupBy
        {
            get
            {
                return GetValue<string>("GroupBy");
            }

            set
            {
                this["GroupBy"] = value;
            }
        }

        [MetadataProperty]
        public string SortFieldName
        {
            get
            {
                return GetValue<string>("SortFieldName");
            }

            set
            {
                this["SortFieldName"] = value;
            }
        }

        [MetadataProperty(DefaultValue = false)]
        public bool SortDesc
        {
            get
            {
                return GetValue<bool>("SortDesc");
            }

            set
            {
                this["SortDesc"] = value;
            }
        }

        [MetadataProperty]
        public string ChildWhereClause
        {
            get
            {
                return GetValue<string>("ChildWhereClause");
            }

            set
            {
                this["ChildWhereClause"] = value;
            }
        }

        [MetadataProperty]
        public string BusinessProcessPartnerId
        {
            get
            {
                return GetValue<string>("BusinessProcessPartnerId");
            }

            set
            {
                this["BusinessProcessPartnerId"] = value;
            }
        }

        [MetadataProperty]
        public string BusinessProcessPackageId
        {
            get
            {
                return GetValue<string>("BusinessProcessPackageId");
            }

            set
            {
                this["BusinessProcessPackageId"] = value;
            }
        }

        [MetadataProperty]
        public string BusinessProcessName
        {
            get
            {
                return GetValue<string>("BusinessProcessName");
            }

            set
            {
                this["BusinessProcessName"] = value;
            }
        }

        /// <summary>
        /// Returns an empty string unless all three parts are non-empty. For example, with the name
        /// and partner set but the package id empty, the result is "" and BuildMetadataSolutionKey
        /// is not called.
        /// </summary>
        public string BusinessProcessFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(BusinessProcessName) &&
                    !string.IsNullOrEmpty(BusinessProcessPartnerId) &&
                    !string.IsNullOrEmpty(BusinessProcessPackageId))
                {
                    return Formatting.BuildMetadataSolutionKey(BusinessProcessName, BusinessProcessPartnerId, BusinessProcessPackageId);
                }
                return "";
            }
        }

        /// <summary>
        /// Has no factory, so the result can be null. MustRetrieveAllRecords returns false in that
        /// case, and the two MustXAfterBusinessProcessExecution properties skip their
        /// CanInsertRecords check.
        /// </summary>
        public BusinessProcess BusinessProcess
        {
            get
            {
                return GetChild<BusinessProcess>("BusinessProcess");
            }

            set
            {
                SetChild(value, "BusinessProcess");
            }
        }

        [MetadataProperty]
        public BusinessProcessParameters BusinessProcessParameters
        {
            get
            {
                // A factory for a new, empty BusinessProcessParameters is passed along with the
                // key. Group and BusinessProcess get no such factory.
                return this.GetChild("BusinessProcessParameters", () => new BusinessProcessParameters());
            }

            set
            {
                this.SetChild(value, "BusinessProcessParameters");
            }
        }

        [MetadataProperty]
        public bool CallBusinessProcessBeforeSql
        {
            get
            {
                return GetValue<bool>("CallBusinessProcessBeforeSql");
            }

            set
            {
                this["CallBusinessProcessBeforeSql"] = value;
            }
        }

        [MetadataProperty]
        public string BusinessProcessOrderBefore
        {
            get
            {
                return GetValue<string>("BusinessProcessOrderBefore");
            }

            set
            {
                this["BusinessProcessOrderBefore"] = value;
            }
        }

        [MetadataProperty]
        public string ComfortFilter
        {
            get
            {
                return GetValue<string>("ComfortFilter");
            }

            set
            {
                this["ComfortFilter"] = value;
            }
        }

        [MetadataProperty(DefaultValue = Enumerations.TotalLineType.Disabled)]
        public Enumerations.TotalLineType TotalLine
        {
            get
            {
                return GetValue<Enumerations.TotalLineType>("TotalLine");
            }

            set
            {
                this["TotalLine"] = value;
            }
        }

        [MetadataProperty]
        public UserDefinedFields UserDefinedFieldsSources
        {
            get
            {
                // A factory for a new, empty UserDefinedFields is passed along with the key, as it
                // is for the parameters and Fields getters.
                return this.GetChild("UserDefinedFieldsSources", () => new UserDefinedFields());
            }

            set
            {
                SetChild(value, "UserDefinedFieldsSources");
            }
        }

        [MetadataProperty]
        public bool UseGlobalDatabase
        {
            get
            {
                return GetValue<bool>("UseGlobalDatabase");
            }
            set
            {
                this["UseGlobalDatabase"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName1
        {
            get
            {
                return GetValue<string>("KeyFieldName1");
            }

            set
            {
                this["KeyFieldName1"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName2
        {
            get
            {
                return GetValue<string>("KeyFieldName2");
            }

            set
            {
                this["KeyFieldName2"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName3
        {
            get
            {
                return GetValue<string>("KeyFieldName3");
            }

            set
            {
                this["KeyFieldName3"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName4
        {
            get
            {
                return GetValue<string>("KeyFieldName4");
            }

            set
            {
                this["KeyFieldName4"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName5
        {
            get
            {
                return GetValue<string>("KeyFieldName5");
            }

            set
            {
                this["KeyFieldName5"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName6
        {
            get
            {
                return GetValue<string>("KeyFieldName6");
            }

            set
            {
                this["KeyFieldName6"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName7
        {
            get
            {
                return GetValue<string>("KeyFieldName7");
            }

            set
            {
                this["KeyFieldName7"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName8
        {
            get
            {
                return GetValue<string>("KeyFieldName8");
            }

            set
            {
                this["KeyFieldName8"] = value;
            }
        }

        [MetadataProperty]
        public string KeyFieldName9
        {
            get
            {
                return GetValue<string>("KeyFieldName9");
            }

            set
            {
                this["KeyFieldName9"] = value;
            }
        }

        [MetadataProperty(IsLocalizable = true)]
        public DataSourceFields Fields
        {
            get
            {
                // The same factory pattern applies here. Nearly every validation and derivation
                // below (AdHocFilters, OrderFields, the calculated-field checks) reads this
                // collection.
                return this.GetChild("Fields", () => new DataSourceFields());
            }
            set
            {
                SetChild(value, "Fields");
            }
        }

        public DrilldownParameter Drilldown
        {
            get
            {
                return GetChild<DrilldownParameter>("Drilldown");
            }

            set
            {
                SetChild(value, "Drilldown");
            }
        }

        public NamedParameters NamedParameters
        {
            get
            {
                return GetChild("NamedParameters", () => new NamedParameters());
            }

            set
            {
                SetChild(value, "NamedParameters");
            }
        }

        /// <summary>
        /// Not stored under its own key. The value is held on the individual fields and gathered or
        /// spread out on each access.
        /// </summary>
        public FieldFilters AdHocFilters
        {
            get
            {
                // A new FieldFilters is built on every read. Adding to or removing from the
                // returned collection does not change any field's AdHocFilter.
                var filters = new FieldFilters();
                filters.AddRange(Fields.Where(field => field.AdHocFilter != null).Select(field => field.AdHocFilter));
                return filters;
            }

            set
            {
                // Every field's filter is cleared first, so the assignment replaces the filters
                // rather than merging with them. For example, if fields A and B have filters and
                // the value holds only a filter for A, B ends up with none.
                Fields.ForEach(field => field.AdHocFilter = null);
                // Assigning null therefore only clears the filters.
                if (value != null)
                {
                    value.ForEach(filter => Fields.GetItemEx(filter.FieldName).AdHocFilter = filter);
                }
            }
        }

        /// <summary>
        /// Both are auto-properties held in ordinary backing fields rather than base entries. They
        /// are not filled by any constructor and take no part in validation.
        /// </summary>
        public PartFields PartFields { get; set; }

        public List<DataSourceField> UsedDataFields { get; set; }

        #endregion Properties

        #region overriden methods

        /// <summary>
        /// Stops at the first failure. The order is the per-property checks, then base.Validate,
        /// then the non-empty Fields requirement, then the checks on each field, and finally the
        /// rules that span several fields.
        /// </summary>
        public override void Validate()
        {
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            Validate("GroupName");
            // Validate(string) validates each item of this collection in turn. EvalValidate
            // handles the same collection through ExecuteEvalValidateForList instead.
            Validate("UserDefinedFieldsSources");
            Validate("Tables");
            Validate("SqlTop");
            Validate("SortFieldName");
            Validate("BusinessProcessPartnerId");
            Validate("BusinessProcessPackageId");
            Validate("BusinessProcessName");
            Validate("KeyFieldName1");
            Validate("KeyFieldName2");
            Validate("KeyFieldName3");
            Validate("KeyFieldName4");
            Validate("KeyFieldName5");
            Validate("KeyFieldName6");
            Validate("KeyFieldName7");
            Validate("KeyFieldName8");
            Validate("KeyFieldName9");

            base.Validate();

            // A data source must define at least one field, so an empty or missing collection
            // fails before any field-level check runs.
            if (Fields == null || Fields.Count == 0)
            {
                throw new ValidationRequiredCollectionEmptyException("Fields");
            }

            if (Fields != null)
            {
                foreach (DataSourceField field in Fields)
                {
                    field.Validate();

                    // Every Order and OrderDesc entry must name a field of this data source. Names
                    // are matched without regard to case by FieldExists, and failures are reported
                    // under the path "Order.Name" or "OrderDesc.Name".
                    if (field.Order != null && field.Order.Count > 0)
                    {
                        field.Order.ForEach(p => ValidateContainingField(string.Join(".", "Order", "Name"), p.Name));
                    }
                    if (field.OrderDesc != null && field.OrderDesc.Count > 0)
                    {
                        field.OrderDesc.ForEach(p => ValidateContainingField(string.Join(".", "OrderDesc", "Name"), p.Name));
                    }
                    // The referenced field is looked up with ==, which is case-sensitive, unlike
                    // FieldExists. For example, "Decimals" does not match a field named "decimals"
                    // here.
                    if (!string.IsNullOrEmpty(field.DecimalPlacesDefinedByField))
                    {
                        string decimalPlacesFieldName = field.DecimalPlacesDefinedByField;
                        var decimalPlaceField = Fields.FirstOrDefault(p => p.Name == decimalPlacesFieldName);
                        if (decimalPlaceField == null)
                        {
                            throw new ValidationException(
                                string.Join(".", "Fields", "DecimalPlacesDefinedByField"),
                                Fields,
                                string.Format(
                                    "Das in '{0}' referenzierte Feld '{1}' existiert nicht.",
                                    field.Name,
                                    decimalPlacesFieldName));
                        }
                        // The referenced field must exist and have the Integer data type.
                        // Otherwise the path "Fields.DecimalPlacesDefinedByField" is reported,
                        // with the referring field and the missing name in the message.
                        if (decimalPlaceField.DataType != Enumerations.DataTypeExtended.Integer)
                        {
                            throw new ValidationException(
                                string.Join(".", "Fields", "DecimalPlacesDefinedByField"),
                                Fields,
                                string.Format(
                                    "Das in '{0}' referenzierte Feld '{1}' hat den falschen Datentyp. Es sind nur numerische Typen (Integer) zulässig.",
                                    field.Name,
                                    decimalPlacesFieldName));
                        }
                    }
                }

                // Without Tables, no field may carry its own SqlQuery text.
                if (string.IsNullOrEmpty(Tables))
                {
                    if (Fields.Any(p => !string.IsNullOrEmpty(p.SqlQuery)))
                    {
                        throw new ValidationException(
                            string.Join(".", "Fields", "SqlQuery"),
                            Fields,
                            string.Format("Because {0} is empty, the value of {1} in any field must be empty.", "Tables", "SqlQuery"));
                    }
                }

                // When the total line is disabled, every field's IncludeInTotalLine must be None.
                // Any other value fails the whole data source, not just that field.
                if (TotalLine == Enumerations.TotalLineType.Disabled)
                {
                    if (Fields.Any(p => p.IncludeInTotalLine != Enumerations.TotalLineFieldBehavior.None))
                    {
                        throw new ValidationException(
                            string.Join(".", "Fields", "IncludeInTotalLine"),
                            Fields,
                            string.Format("Because {0} is 'Disabled (0)', the value of {1} in any field must be 'None (0)'.", "TotalLine", "IncludeInTotalLine"));
                    }
                }
            }


        }

        /// <summary>
        /// Unlike Validate, this keeps going after a failure. It starts from the base's error list
        /// and adds the property, field and cross-field errors to it, so one call can report many
        /// problems.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> validationErrors;

            validationErrors = base.EvalValidate();

            EvalValidate(validationErrors, "PartnerId");
            EvalValidate(validationErrors, "PackageId");
            EvalValidate(validationErrors, "Name");
            EvalValidate(validationErrors, "Title");
            EvalValidate(validationErrors, "GroupName");
            EvalValidate(validationErrors, "Tables");
            EvalValidate(validationErrors, "SqlTop");
            EvalValidate(validationErrors, "SortFieldName");
            EvalValidate(validationErrors, "BusinessProcessPartnerId");
            EvalValidate(validationErrors, "BusinessProcessPackageId");
            EvalValidate(validationErrors, "BusinessProcessName");
            EvalValidate(validationErrors, "KeyFieldName1");
            EvalValidate(validationErrors, "KeyFieldName2");
            EvalValidate(validationErrors, "KeyFieldName3");
            EvalValidate(validationErrors, "KeyFieldName4");
            EvalValidate(validationErrors, "KeyFieldName5");
            EvalValidate(validationErrors, "KeyFieldName6");
            EvalValidate(validationErrors, "KeyFieldName7");
            EvalValidate(validationErrors, "KeyFieldName8");
            EvalValidate(validationErrors, "KeyFieldName9");

            // The field-level checks run only when there are fields, so an empty collection yields
            // exactly one error for "Fields" and no per-item errors.
            if (Fields == null || Fields.Count == 0)
            {
                AddValidationError(validationErrors, new ValidationRequiredCollectionEmptyException("Fields"));
            }
            else
            {

                // For each field, the errors from the field's own EvalValidate are extended with
                // the Order, OrderDesc and decimal-places checks. That combined list is returned
                // to ExecuteEvalValidateForList under "Fields".
                ExecuteEvalValidateForList(
                    validationErrors,
                    "Fields",
                    Fields.ToList(),
                    item =>
                    {
                        var arrayItemErrors = item.EvalValidate();

                        if (item.Order != null && item.Order.Count > 0)
                        {
                            // The lambda returns null when the name is found and a
                            // ValidationFieldNotFoundException when it is not. Unlike
                            // ValidateContainingField, it throws nothing.
                            ExecuteValidateForList(
                                arrayItemErrors,
                                "Order",
                                item.Order.ToList(),
                                order => EvalValidateContainingField("Name", order.Name));
                        }
                        if (item.OrderDesc != null && item.OrderDesc.Count > 0)
                        {
                            ExecuteValidateForList(
                                arrayItemErrors,
                                "OrderDesc",
                                item.OrderDesc.ToList(),
                                orderDesc => EvalValidateContainingField("Name", orderDesc.Name));
                        }

                        // The else-if means a missing reference yields one error, and the
                        // data-type check runs only when the referenced field exists. This matches
                        // the order of the throws in Validate.
                        if (!string.IsNullOrEmpty(item.DecimalPlacesDefinedByField))
                        {
                            string decimalPlacesFieldName = item.DecimalPlacesDefinedByField;
                            var decimalPlaceField = Fields.FirstOrDefault(p => p.Name == decimalPlacesFieldName);
                            if (decimalPlaceField == null)
                            {
                                AddValidationError(
                                    arrayItemErrors,
                                    new ValidationException(
                                        "DecimalPlacesDefinedByField",
                                        Fields,
                                        string.Format(
                                            "Das in '{0}' referenzierte Feld '{1}' existiert nicht.",
                                            item.Name,
                                            decimalPlacesFieldName)));
                            }
                            else if (decimalPlaceField.DataType != Enumerations.DataTypeExtended.Integer)
                            {
                                AddValidationError(
                                    arrayItemErrors,
                                    new ValidationException(
                                        "DecimalPlacesDefinedByField",
                                        Fields,
                                        string.Format(
                                            "Das in '{0}' referenzierte Feld '{1}' hat den falschen Datentyp. Es sind nur numerische Typen (Integer) zulässig.",
                                            item.Name,
                                            decimalPlacesFieldName)));
                            }
                        }

                        return arrayItemErrors;
                    });

                if (string.IsNullOrEmpty(Tables))
                {
                    if (Fields.Any(p => !string.IsNullOrEmpty(p.SqlQuery)))
                    {
                        // The path is joined with "[]." and gives "Fields[].SqlQuery", whereas
                        // Validate reports "Fields.SqlQuery" for the same rule.
                        AddValidationError(
                            validationErrors,
                            new ValidationException(
                                string.Join("[].", "Fields", "SqlQuery"),
                                Fields,
                                string.Format("Because {0} is empty, the value of {1} in any field must be empty.", "Tables", "SqlQuery")));
                    }
                }

                if (TotalLine == Enumerations.TotalLineType.Disabled)
                {
                    if (Fields.Any(p => p.IncludeInTotalLine != Enumerations.TotalLineFieldBehavior.None))
                    {
                        AddValidationError(
                            validationErrors,
                            new ValidationException(
                                string.Join("[].", "Fields", "IncludeInTotalLine"),
                                Fields,
                                string.Format("Because {0} is 'Disabled (0)', the value of {1} in any field must be 'None (0)'.", "TotalLine", "IncludeInTotalLine")));
                    }
                }
            }

            // The user-defined field sources are evaluated here as a list, after all field errors,
            // rather than through the per-property EvalValidate calls above.
            ExecuteEvalValidateForList(validationErrors, "UserDefinedFieldsSources", UserDefinedFieldsSources);

            return validationErrors;
        }

        /// <summary>
        /// The base check always runs first. Property names not listed in the switch get only the
        /// base validation.
        /// </summary>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "Name":
                    // The third argument is the same true passed for GroupName and SortFieldName.
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;

                case "Title":
                    ValidationHelper.NullValidation("Title", Title);
                    // Title must be present and no longer than MetadataConstants.MaxTitleLength.
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;

                case "GroupName":
                    ValidationHelper.ValidateName("GroupName", GroupName, true);
                    break;

                case "UserDefinedFieldsSources":
                    // The item checks run only when the collection exists and has items, so an
                    // empty or missing collection passes.
                    if (UserDefinedFieldsSources != null && UserDefinedFieldsSources.Count > 0)
                    {
                        UserDefinedFieldsSources.ForEach(p => p.Validate());
                    }
                    break;

                case "Tables":
                    // Tables is required only when no business process name is set either, so a
                    // data source needs at least one of the two. For example, Tables empty with
                    // BusinessProcessName set passes this case.
                    if (string.IsNullOrEmpty(Tables) && string.IsNullOrEmpty(BusinessProcessName))
                    {
                        ValidationHelper.NullValidation("Tables", Tables);
                    }
                    break;

                case "SqlTop":
                    // Rejects negative values, and the default filled by Initialize is 0.
                    ValidationHelper.ValidateNegativeValue("SqlTop", SqlTop);
                    break;

                case "SortFieldName":
                    // The check is skipped when there are no fields. An empty SortFieldName also
                    // passes ValidateContainingField, because FieldExists returns true for an
                    // empty name.
                    if (Fields != null && Fields.Count > 0)
                    {
                        ValidationHelper.ValidateName("SortFieldName", SortFieldName, true);
                        ValidateContainingField("SortFieldName", SortFieldName);
                    }
                    break;

                case "BusinessProcessPartnerId":
                    // The business process identifiers are required only when Tables is empty.
                    // Their length limits (10, 20 and 50 characters for partner, package and name)
                    // apply in every case.
                    if (string.IsNullOrEmpty(Tables))
                    {
                        ValidationHelper.NullValidation("BusinessProcessPartnerId", BusinessProcessPartnerId);
                    }
                    ValidationHelper.StringLengthValidation("BusinessProcessPartnerId", BusinessProcessPartnerId, 10);
                    break;

                case "BusinessProcessPackageId":
                    if (string.IsNullOrEmpty(Tables))
                    {
                        ValidationHelper.NullValidation("BusinessProcessPackageId", BusinessProcessPackageId);
                    }
                    ValidationHelper.StringLengthValidation(
                        "BusinessProcessPackageId",
                        BusinessProcessPackageId,
                        20);
                    break;

                case "BusinessProcessName":
                    if (string.IsNullOrEmpty(Tables))
                    {
                        ValidationHelper.NullValidation("BusinessProcessName", BusinessProcessName);
                    }
                    ValidationHelper.StringLengthValidation("BusinessProcessName", BusinessProcessName, 50);
                    ValidationHelper.ValidateNameChars("BusinessProcessName", BusinessProcessName);
                    break;

                case "KeyFieldName1":
                    // Each of the nine key field names is limited to 50 characters and allowed
                    // name characters, and must name an existing field, matched without regard to
                    // case. An empty name passes the existence check.
                    ValidationHelper.StringLengthValidation("KeyFieldName1", KeyFieldName1, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName1", KeyFieldName1);
                    ValidateContainingField("KeyFieldName1", KeyFieldName1);
                    break;

                case "KeyFieldName2":
                    ValidationHelper.StringLengthValidation("KeyFieldName2", KeyFieldName2, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName2", KeyFieldName2);
                    ValidateContainingField("KeyFieldName2", KeyFieldName2);
                    break;

                case "KeyFieldName3":
                    ValidationHelper.StringLengthValidation("KeyFieldName3", KeyFieldName3, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName3", KeyFieldName3);
                    ValidateContainingField("KeyFieldName3", KeyFieldName3);
                    break;

                case "KeyFieldName4":
                    ValidationHelper.StringLengthValidation("KeyFieldName4", KeyFieldName4, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName4", KeyFieldName4);
                    ValidateContainingField("KeyFieldName4", KeyFieldName4);
                    break;

                case "KeyFieldName5":
                    ValidationHelper.StringLengthValidation("KeyFieldName5", KeyFieldName5, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName5", KeyFieldName5);
                    ValidateContainingField("KeyFieldName5", KeyFieldName5);
                    break;

                case "KeyFieldName6":
                    ValidationHelper.StringLengthValidation("KeyFieldName6", KeyFieldName6, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName6", KeyFieldName6);
                    ValidateContainingField("KeyFieldName6", KeyFieldName6);
                    break;

                case "KeyFieldName7":
                    ValidationHelper.StringLengthValidation("KeyFieldName7", KeyFieldName7, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName7", KeyFieldName7);
                    ValidateContainingField("KeyFieldName7", KeyFieldName7);
                    break;

                case "KeyFieldName8":
                    ValidationHelper.StringLengthValidation("KeyFieldName8", KeyFieldName8, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName8", KeyFieldName8);
                    ValidateContainingField("KeyFieldName8", KeyFieldName8);
                    break;

                case "KeyFieldName9":
                    ValidationHelper.StringLengthValidation("KeyFieldName9", KeyFieldName9, 50);
                    ValidationHelper.ValidateNameChars("KeyFieldName9", KeyFieldName9);
                    ValidateContainingField("KeyFieldName9", KeyFieldName9);
                    break;
            }
        }

        #endregion overriden methods

        #region helpers

        /// <summary>
        /// The throwing counterpart of EvalValidateContainingField, used by Validate and
        /// Validate(string).
        /// </summary>
        private void ValidateContainingField(string propertyName, string fieldName)
        {
            if (!FieldExists(fieldName))
            {
                throw new ValidationFieldNotFoundException(propertyName, fieldName);
            }
        }

        /// <summary>
        /// Returns null when the field exists, so the caller can tell success from failure without
        /// a try/catch.
        /// </summary>
        private ValidationException EvalValidateContainingField(string propertyName, string fieldName)
        {
            if (!FieldExists(fieldName))
            {
                return new ValidationFieldNotFoundException(propertyName, fieldName);
            }
            return null;
        }

        /// <summary>
        /// Returns true when there are no fields, or when the name is null or empty, so those cases
        /// never produce a not-found error. Otherwise names are compared without regard to case.
        /// For example, "amount" matches a field named "Amount".
        /// </summary>
        public bool FieldExists(string fieldName)
        {
            return Fields == null ||
                   string.IsNullOrEmpty(fieldName) ||
                   Fields.Any(p => StringHelper.EqualsIgnCase(p.Name, fieldName));
        }

        /// <summary>
        /// Maps the index 1 to 9 onto KeyFieldName1 to KeyFieldName9 by building the key string.
        /// For example, 3 reads "KeyFieldName3". Out-of-range indexes and unset values both give
        /// string.Empty, never null.
        /// </summary>
        public string GetKeyFieldValue(int keyFieldNameIndex)
        {
            if (keyFieldNameIndex < 1 || keyFieldNameIndex > 9)
            {
                return string.Empty;
            }

            string value = GetValue<string>("KeyFieldName" + keyFieldNameIndex);
            if (!string.IsNullOrEmpty(value))
            {
                return value;
            }
            return string.Empty;
        }

        /// <summary>
        /// Returns pageSize multiplied by FetchFactor, or -1 when no positive limit applies. For
        /// example, page size 50 with FetchFactor 3 gives 150, while page size 0 gives -1.
        /// </summary>
        public int GetRecordLimit(int pageSize, bool useForQuery)
        {
            int recordLimit = -1;

            if (FetchFactor <= 0)
            {
                return recordLimit;
            }
            if (pageSize <= 0)
            {
                return recordLimit;
            }
            // When useForQuery is false, MustRetrieveAllRecords is not consulted, so a limit is
            // still computed even if the business process needs every record.
            if (useForQuery)
            {
                if (MustRetrieveAllRecords)
                {
                    return recordLimit;
                }
            }
            // The multiplication is not checked for overflow here.
            recordLimit = pageSize * FetchFactor;

            // Both factors are positive at this point, so a non-positive product only comes from
            // the int multiplication wrapping. For example, 65536 * 32768 wraps to int.MinValue,
            // and -1 is returned.
            if (recordLimit <= 0)
            {
                return -1;
            }
            return recordLimit;
        }

        /// <summary>
        /// True when a business process child is attached and it can reduce records, or when
        /// sorting or filtering has to wait until after it runs. In each of those cases a row limit
        /// applied in the query could drop rows the process still needs.
        /// </summary>
        public bool MustRetrieveAllRecords
        {
            get
            {
                if (BusinessProcess == null)
                {
                    return false;
                }

                if (BusinessProcess.CanReduceRecords)
                {
                    return true;
                }
                if (MustSortAfterBusinessProcessExecution)
                {
                    return true;
                }
                if (MustApplyFilterAfterBusinessProcessExecution)
                {
                    return true;
                }
                return false;
            }
        }

        /// <summary>
        /// Checks BusinessProcessName first, not the BusinessProcess child. A stored name with no
        /// child still reaches the BusinessProcessOrderBefore and calculated-field checks.
        /// </summary>
        public bool MustSortAfterBusinessProcessExecution
        {
            get
            {
                if (string.IsNullOrEmpty(BusinessProcessName))
                {
                    return false;
                }
                if (!string.IsNullOrEmpty(BusinessProcessOrderBefore))
                {
                    return true;
                }
                if (BusinessProcess != null && BusinessProcess.CanInsertRecords)
                {
                    return true;
                }
                return MustSortOverCalculatedFields;
            }
        }

        /// <summary>
        /// Like MustSortAfterBusinessProcessExecution, but BusinessProcessOrderBefore plays no part
        /// here. The fallback is the filter state of the calculated fields.
        /// </summary>
        public bool MustApplyFilterAfterBusinessProcessExecution
        {
            get
            {
                if (string.IsNullOrEmpty(BusinessProcessName))
                {
                    return false;
                }
                if (BusinessProcess != null && BusinessProcess.CanInsertRecords)
                {
                    return true;
                }
                return MustApplyFilterToCalculatedFields;
            }
        }

        /// <summary>
        /// Compares the names in the derived OrderFields against the calculated fields, without
        /// regard to case. For example, sorting on "Total" when a calculated field is named "total"
        /// returns true.
        /// </summary>
        private bool MustSortOverCalculatedFields
        {
            get
            {
                return OrderFields.Any(orderField => Fields.Any(
                        field => field.IsFieldCalculated && StringHelper.EqualsIgnCase(field.Name, orderField.Name)));
            }
        }

        /// <summary>
        /// True when any calculated field has an active filter or an ad hoc filter.
        /// </summary>
        private bool MustApplyFilterToCalculatedFields
        {
            get
            {
                bool value = Fields.Any(
                    field =>
                    field.IsFieldCalculated && (field.IsFilterActive || field.AdHocFilter != null));
                return value;
            }
        }

        /// <summary>
        /// Derives the effective sort order from SortFieldName and SortDesc. It never returns null;
        /// an unknown sort field or a field with no order lists gives an empty OrderFields.
        /// </summary>
        public OrderFields OrderFields
        {
            get
            {
                OrderFields resultOrderFields = null;
                var sortField = Fields.TryGetItem(SortFieldName);

                if (sortField != null)
                {
                    // A descending sort prefers the field's own OrderDesc and returns that
                    // instance as it is. Only when OrderDesc is missing or empty does it fall back
                    // to the ascending list.
                    if (SortDesc)
                    {
                        resultOrderFields = sortField.OrderDesc;

                        if ((resultOrderFields == null || resultOrderFields.Count == 0) && sortField.Order != null)
                        {
                            // The fallback works on a new OrderFields built from Order.Clone()
                            // rather than on Order itself. Only the first entry is switched to
                            // Descending. For example, Order [A, B] with SortDesc gives [A
                            // descending, B as stored].
                            resultOrderFields = new OrderFields(sortField.Order.Clone());

                            if (resultOrderFields.Count > 0)
                            {
                                resultOrderFields[0].Direction = Enumerations.OrderDirectionType.Descending;
                            }
                        }
                    }
                    else if (sortField.Order != null)
                    {
                        // The ascending case also builds a new OrderFields from Order.Clone(), and
                        // sets only the first entry to Ascending. Later entries keep their stored
                        // directions.
                        resultOrderFields = new OrderFields(sortField.Order.Clone());
                        if (resultOrderFields.Count > 0)
                        {
                            resultOrderFields[0].Direction = Enumerations.OrderDirectionType.Ascending;
                        }
                    }
                }
                return resultOrderFields ?? new OrderFields();
            }
        }
        #endregion helpers

        #region overridden methods


        /// <summary>
        /// Includes KeyValue from the base next to Name, so two data sources with the same Name can
        /// still be told apart in logs.
        /// </summary>
        public override string ToString()
        {
            return string.Format("DataSource: Name={0}, KeyValue={1}", Name, KeyValue);
        }

        #endregion overridden methods
    }
}

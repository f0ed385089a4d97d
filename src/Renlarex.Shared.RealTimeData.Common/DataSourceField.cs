/*
 * Holds the settings of one data source field in a keyed value store inherited from FieldElement,
 * and checks that those settings fit together. A new field gets a store sized for its sixteen
 * defaults and is seeded by Initialize; a field built from an existing container keeps that
 * container's values as they are. The typed properties read and write the store by string key, and
 * Order and OrderDesc are kept as child collections. Validation has two entry points: Validate()
 * throws at the first failure, while EvalValidate() collects results into one list. Both drive
 * Validate(string), which runs the base rule for a name and then the cross-checks between filter,
 * data type, reference, calculation and traffic light settings.
 */
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using System;
using System.Linq;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Each property reads and writes the store by a string key, and that key has to match the one
    /// used in Initialize and in Validate(string); a misspelled key reads or checks a different
    /// entry.
    /// </summary>
    [Serializable()]
    [MetadataType]
    public class DataSourceField : FieldElement
    {
        /// <summary>
        /// Must match the number of Fill calls in Initialize; adding a default without raising this
        /// makes the store grow past its reserved size.
        /// </summary>
        private const int DefaultValuesCount = 16;

        #region Constructors
        /// <summary>
        /// Passing 0 and 0 gives the base a capacity of 16 and no reserved child slots, which is
        /// exactly room for the defaults.
        /// </summary>
        public DataSourceField()
            : this(0, 0)
        { }

        /// <summary>
        /// The sixteen extra slots cover the sixteen defaults that Initialize fills, so a caller's
        /// capacity counts only its own values.
        /// </summary>
        public DataSourceField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Initialize runs after the base constructor, so the store it fills already exists
            // with the enlarged capacity.
            Initialize();
        }

        /// <summary>
        /// Wraps an existing element and skips Initialize, so defaults are not written over values
        /// that already exist.
        /// </summary>
        public DataSourceField(IDataContainerElement container)
            : base(container)
        { }
        #endregion

        /// <summary>
        /// Seeds defaults so getters on value types return a set value on a new field; SqlQuery,
        /// CalculationSql and TrafficLightSql get no default.
        /// </summary>
        private void Initialize()
        {
            // Each key here has to be spelled exactly as its getter spells it; otherwise the
            // default is stored under a key that no getter reads.
            Fill("IsSqlQueryAnAggregate", false);
            // The cast to Int16 matters, because Precedence is read back with GetValue of Int16
            // and a boxed int would hold a different type.
            Fill("Precedence", (Int16)0);
            // Because FilterType starts as Disabled, a new field passes the FilterType check
            // without further tests, and a non-empty FilterValue1 is rejected until the type is
            // changed.
            Fill("FilterType", Enumerations.FilterType.Disabled);
            Fill("UseFilterInInnerClause", false);
            // CalculationDataType starts as String rather than Undefined, so once a
            // CalculationTitle is set the Undefined check still passes without further setup.
            Fill("CalculationDataType", Enumerations.DataTypeSimple.String);
            Fill("CalculationDecimalPlaces", (Int16)0);
            Fill("IsOnlyForFilter", false);
            Fill("IsInternal", false);
            Fill("IsFieldCalculated", false);
            Fill("IncludeInTotalLine", Enumerations.TotalLineFieldBehavior.None);
            // DataType starts as String rather than Undefined, so the DataType check passes on a
            // new field; with this default, Multiselect is refused unless a full data reference is
            // set.
            Fill("DataType", Enumerations.DataTypeExtended.String);
            Fill("DecimalPlaces", (Int16)0);
            // The traffic light types start as String, so setting a parameter name alone does not
            // trip the Undefined checks in validation.
            Fill("TrafficLightParameter1DataType", Enumerations.DataTypeSimple.String);
            Fill("TrafficLightParameter1DecimalPlaces", (Int16)0);
            Fill("TrafficLightParameter2DataType", Enumerations.DataTypeSimple.String);
            Fill("TrafficLightParameter2DecimalPlaces", (Int16)0);
        }

        #region Field properties

        /// <summary>
        /// Validation rejects a Precedence through the negative-value rule; the Int16 type limits
        /// the range to -32768 through 32767.
        /// </summary>
        [MetadataProperty()]
        public Int16 Precedence
        {
            get
            {
                // On a new field this reads the Int16 zero written by Initialize; on a wrapped
                // container it reads whatever value that container holds under this key.
                return GetValue<Int16>("Precedence");
            }
            set
            {
                // The setter stores the value without checking it; a negative Precedence is caught
                // only when validation runs.
                this["Precedence"] = value;
            }
        }

        [MetadataProperty()]
        public bool IsInternal
        {
            get
            {
                return GetValue<bool>("IsInternal");
            }
            set
            {
                this["IsInternal"] = value;
            }
        }

        [MetadataProperty()]
        public bool IsFieldCalculated
        {
            get
            {
                return GetValue<bool>("IsFieldCalculated");
            }
            set
            {
                this["IsFieldCalculated"] = value;
            }
        }

        [MetadataProperty()]
        public string SqlQuery
        {
            get
            {
                return GetValue<string>("SqlQuery");
            }
            set
            {
                this["SqlQuery"] = value;
            }
        }

        /// <summary>
        /// Validation rejects this flag when UseFilterInInnerClause is also true, so the two cannot
        /// both be on in a valid field.
        /// </summary>
        [MetadataProperty()]
        public bool IsSqlQueryAnAggregate
        {
            get
            {
                return GetValue<bool>("IsSqlQueryAnAggregate");
            }
            set
            {
                this["IsSqlQueryAnAggregate"] = value;
            }
        }

        [MetadataProperty()]
        public bool UseFilterInInnerClause
        {
            get
            {
                return GetValue<bool>("UseFilterInInnerClause");
            }
            set
            {
                this["UseFilterInInnerClause"] = value;
            }
        }

        /// <summary>
        /// The value may stay unset until CalculationTitle is non-empty; from then on validation
        /// requires it to be non-null.
        /// </summary>
        [MetadataProperty()]
        public string CalculationSql
        {
            get
            {
                return GetValue<string>("CalculationSql");
            }
            set
            {
                this["CalculationSql"] = value;
            }
        }

        /// <summary>
        /// The getter supplies a new OrderFields when none is set, so callers get an empty set
        /// rather than null.
        /// </summary>
        [MetadataProperty()]
        public OrderFields Order
        {
            get
            {
                return GetChild<OrderFields>("Order", () => { return new OrderFields(); });
            }
            set
            {
                // Order and OrderDesc have no rules of their own in Validate(string), so only the
                // base check applies to them.
                SetChild<OrderFields>(value, "Order");
            }
        }

        [MetadataProperty()]
        public OrderFields OrderDesc
        {
            get
            {
                // Works like Order, under its own key "OrderDesc", so the two collections are
                // stored separately.
                return GetChild<OrderFields>("OrderDesc", () => { return new OrderFields(); });
            }
            set
            {
                SetChild<OrderFields>(value, "OrderDesc");
            }
        }

        /// <summary>
        /// The attribute default matches the None written by Initialize; keep the two the same.
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.TotalLineFieldBehavior.None)]
        public Enumerations.TotalLineFieldBehavior IncludeInTotalLine
        {
            get
            {
                return GetValue<Enumerations.TotalLineFieldBehavior>("IncludeInTotalLine");
            }
            set
            {
                this["IncludeInTotalLine"] = value;
            }
        }

        [MetadataProperty()]
        public string TrafficLightSql
        {
            get
            {
                return GetValue<string>("TrafficLightSql");
            }
            set
            {
                this["TrafficLightSql"] = value;
            }
        }

        [MetadataProperty()]
        public bool IsInGroupByClause
        {
            get
            {
                return GetValue<bool>("IsInGroupByClause");
            }
            set
            {
                this["IsInGroupByClause"] = value;
            }
        }
        #endregion

        #region Validation

        /// <summary>
        /// Runs each check in a fixed order; the first failing property stops the rest by throwing.
        /// </summary>
        public override void Validate()
        {
            // "Name" has no case in Validate(string), so only base.Validate checks it.
            Validate("Name");
            Validate("Title");
            Validate("Precedence");
            Validate("IsSqlQueryAnAggregate");
            Validate("DataType");
            Validate("DataTypeIndexedInfos");
            Validate("DataClassName");
            Validate("DecimalPlaces");
            Validate("DecimalPlacesDefinedByField");
            Validate("DataReferencePartnerId");
            Validate("DataReferencePackageId");
            Validate("DataReferenceName");
            Validate("FilterType");
            Validate("FilterValue1");
            Validate("FilterValue2");
            Validate("UseFilterInInnerClause");
            Validate("CalculationTitle");
            Validate("CalculationDataType");
            Validate("CalculationDecimalPlaces");
            Validate("CalculationValue");
            Validate("CalculationSql");
            Validate("Order");
            Validate("OrderDesc");
            Validate("TrafficLightParameter1");
            Validate("TrafficLightParameter1DataType");
            Validate("TrafficLightParameter1Value");
            Validate("TrafficLightParameter1DecimalPlaces");
            Validate("TrafficLightParameter2");
            Validate("TrafficLightParameter2DataType");
            Validate("TrafficLightParameter2Value");
            Validate("TrafficLightParameter2DecimalPlaces");
        }

        /// <summary>
        /// Starts from the base results and adds a result for each property, so one call can report
        /// many failures.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // The base results come first and the calls below add to the same table; a SortedList
            // keeps its entries in key order, not in the order of these calls.
            SortedList<string, ValidationException> exceptionTable = base.EvalValidate();
            EvalValidate(exceptionTable, "Name");
            EvalValidate(exceptionTable, "Title");
            EvalValidate(exceptionTable, "Precedence");
            EvalValidate(exceptionTable, "IsSqlQueryAnAggregate");
            EvalValidate(exceptionTable, "DataType");
            EvalValidate(exceptionTable, "DataTypeIndexedInfos");
            EvalValidate(exceptionTable, "DataClassName");
            EvalValidate(exceptionTable, "DecimalPlaces");
            EvalValidate(exceptionTable, "DecimalPlacesDefinedByField");
            EvalValidate(exceptionTable, "DataReferencePartnerId");
            EvalValidate(exceptionTable, "DataReferencePackageId");
            EvalValidate(exceptionTable, "DataReferenceName");
            EvalValidate(exceptionTable, "FilterType");
            EvalValidate(exceptionTable, "FilterValue1");
            EvalValidate(exceptionTable, "FilterValue2");
            EvalValidate(exceptionTable, "UseFilterInInnerClause");
            EvalValidate(exceptionTable, "CalculationTitle");
            EvalValidate(exceptionTable, "CalculationDataType");
            EvalValidate(exceptionTable, "CalculationDecimalPlaces");
            EvalValidate(exceptionTable, "CalculationValue");
            EvalValidate(exceptionTable, "CalculationSql");
            EvalValidate(exceptionTable, "Order");
            EvalValidate(exceptionTable, "OrderDesc");
            EvalValidate(exceptionTable, "TrafficLightParameter1");
            EvalValidate(exceptionTable, "TrafficLightParameter1DataType");
            EvalValidate(exceptionTable, "TrafficLightParameter1Value");
            EvalValidate(exceptionTable, "TrafficLightParameter1DecimalPlaces");
            EvalValidate(exceptionTable, "TrafficLightParameter2");
            EvalValidate(exceptionTable, "TrafficLightParameter2DataType");
            EvalValidate(exceptionTable, "TrafficLightParameter2Value");
            EvalValidate(exceptionTable, "TrafficLightParameter2DecimalPlaces");
            // The caller gets the filled table back and must look through it for failures, because
            // this path throws nothing for them itself.
            return exceptionTable;
        }

        /// <summary>
        /// The base rule for the name runs before the switch, so a base failure throws before any
        /// cross-check here; a name with no case below gets only the base rule.
        /// </summary>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Title":
                    // Title must be non-null and then fit within MaxTitleLength; both checks
                    // throw, so the length check is reached only for a non-null title.
                    ValidationHelper.NullValidation("Title", Title);
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;
                case "Precedence":
                    // Precedence goes through the shared negative-value rule, the same one used
                    // for the decimal place settings further down.
                    ValidationHelper.ValidateNegativeValue("Precedence", Precedence);
                    break;
                case "IsSqlQueryAnAggregate":
                    // This rule is also checked from the UseFilterInInnerClause side, so either
                    // property reports the conflict.
                    if (IsSqlQueryAnAggregate && UseFilterInInnerClause)
                        throw new ValidationException("IsSqlQueryAnAggregate", IsSqlQueryAnAggregate, string.Format(Resources.Error_NotValidWith, "IsSqlQueryAnAggregate", "UseFilterInInnerClause"));
                    break;
                case "FilterType":
                    // Only filter types ordered after Disabled are checked; Disabled and any value
                    // ranked before it pass with no checks.
                    if (FilterType > Enumerations.FilterType.Disabled)
                    {
                        // A full data reference needs all three parts; with one, only Multiselect
                        // or Equal is accepted and the type rules below are skipped.
                        if (!string.IsNullOrEmpty(DataReferencePartnerId) && !string.IsNullOrEmpty(DataReferencePackageId) && !string.IsNullOrEmpty(DataReferenceName))
                        {
                            // With all three reference parts set, an Integer field using Between
                            // is still rejected here, since only Multiselect and Equal get
                            // through.
                            if (!FilterType.Equals(Enumerations.FilterType.Multiselect) && !FilterType.Equals(Enumerations.FilterType.Equal))
                                throw new ValidationException("FilterType", FilterType, string.Format(Resources.Error_FilterTypeDataReference, Name));
                        }
                        else
                        {
                            switch (FilterType)
                            {
                                // A Calculation filter has nothing to compare against without a
                                // calculation, so it needs a non-empty CalculationTitle.
                                case Enumerations.FilterType.Calculation:
                                    if (string.IsNullOrEmpty(CalculationTitle))
                                        throw new ValidationException(propertyName, FilterType, Resources.Error_FilterTypeCalculation);
                                    break;

                                case Enumerations.FilterType.Multiselect:
                                    // Multiselect is allowed only for list, indexed, Integer and
                                    // Boolean types; plain String is rejected here.
                                    if (DataType != Enumerations.DataTypeExtended.StringList && DataType != Enumerations.DataTypeExtended.IndexedString && DataType != Enumerations.DataTypeExtended.IndexedImage && DataType != Enumerations.DataTypeExtended.Integer && DataType != Enumerations.DataTypeExtended.Boolean)
                                        throw new ValidationException("FilterType", FilterType, string.Format(Resources.Error_FilterTypeMultiselectDataType, Name));
                                    break;

                                // These text-matching types are allowed only on plain String;
                                // Contains on an Integer or StringList field throws, for example.
                                case Enumerations.FilterType.BeginsWith:
                                case Enumerations.FilterType.Contains:
                                case Enumerations.FilterType.ContainsNot:
                                case Enumerations.FilterType.EndsWith:
                                case Enumerations.FilterType.Like:
                                case Enumerations.FilterType.NotLike:
                                    if (DataType != Enumerations.DataTypeExtended.String)
                                        throw new ValidationException("FilterType", FilterType, string.Format(Resources.Error_FilterTypeTypeDataType, Name));
                                    break;

                                // This branch gets every filter type not named above, Equal among
                                // them. For example, IndexedString with Between throws, while
                                // Integer with Between passes.
                                default:
                                    // Indexed and list types allow only Equal among the remaining
                                    // filter types.
                                    if ((DataType == Enumerations.DataTypeExtended.StringList || DataType == Enumerations.DataTypeExtended.IndexedString || DataType == Enumerations.DataTypeExtended.IndexedImage) && FilterType != Enumerations.FilterType.Equal)
                                        throw new ValidationException("FilterType", FilterType, string.Format(Resources.Error_FilterTypeIndexedTypeDataType, Name));
                                    break;
                            }
                        }
                    }
                    break;
                case "FilterValue1":
                    // These filter types take no first value, so any non-empty text is an error.
                    if (FilterType.Equals(Enumerations.FilterType.Unavailable) || FilterType.Equals(Enumerations.FilterType.Disabled) || FilterType.Equals(Enumerations.FilterType.Calculation) || FilterType.Equals(Enumerations.FilterType.IsEmpty) || FilterType.Equals(Enumerations.FilterType.IsNotEmpty))
                    {
                        // Null and empty text both pass; any other text fails for these five
                        // filter types.
                        if (FilterValue1 != null && !string.IsNullOrEmpty(FilterValue1))
                            throw new ValidationException(propertyName, FilterValue1, string.Format(Resources.Error_FilterValue1FilterType, Name, propertyName));
                    }
                    else if (FilterValue1 != null)
                    {
                        // Multiselect holds several values in one string, so it is checked piece
                        // by piece and not as one value.
                        if (FilterType == Enumerations.FilterType.Multiselect)
                        {
                            // Each value separated by a semicolon is checked alone. For "1;x;3" on
                            // an Integer field, the error names "FilterValue1 (2)".
                            if (DataType != Enumerations.DataTypeExtended.String)
                            {
                                int valueNumber = 0;
                                // A trailing semicolon, as in "1;2;", leaves an empty last piece
                                // that is still checked, as value (3).
                                string[] filterValues = FilterValue1.Split(';');
                                foreach (string filterValue in filterValues)
                                {
                                    valueNumber++;
                                    // The position starts at 1, and an empty piece between two
                                    // semicolons is still checked as a value.
                                    ValidationHelper.ValidateDataType(propertyName + " (" + valueNumber + ")", (int)DataType, filterValue, DecimalPlaces, 255);
                                }
                            }
                        }
                        else
                        {
                            // Every other filter type has its whole text checked as one value
                            // against DataType and DecimalPlaces.
                            ValidationHelper.ValidateDataType(propertyName, (int)DataType, FilterValue1, DecimalPlaces, 255);
                        }
                    }
                    break;
                case "FilterValue2":
                    // A second value is allowed only for Between; for any other type it must be
                    // null or empty.
                    if (FilterValue2 != null && !string.IsNullOrEmpty(FilterValue2) && FilterType != Enumerations.FilterType.Between)
                        throw new ValidationException(propertyName, FilterValue2, string.Format(Resources.Error_FilterValue2FilterType, Name, propertyName));
                    // For Between, the second value gets the same type check as a single
                    // FilterValue1; a null second value is skipped.
                    if (FilterType.Equals(Enumerations.FilterType.Between) && FilterValue2 != null)
                        ValidationHelper.ValidateDataType(propertyName, (int)DataType, FilterValue2, DecimalPlaces, 255);
                    break;
                case "UseFilterInInnerClause":
                    // This repeats the IsSqlQueryAnAggregate check from the other side, so
                    // validating either name finds the same conflict.
                    if (UseFilterInInnerClause && IsSqlQueryAnAggregate)
                        throw new ValidationException("UseFilterInInnerClause", UseFilterInInnerClause, Resources.Error_NotValidWithFormat("UseFilterInInnerClause", "IsSqlQueryAnAggregate"));
                    break;
                case "CalculationTitle":
                    // Only the length is limited here, with the same MaxTitleLength as Title;
                    // unlike Title, no null check is made.
                    ValidationHelper.StringLengthValidation("Title", CalculationTitle, MetadataConstants.MaxTitleLength);
                    break;
                case "CalculationDataType":
                    // An empty CalculationTitle turns the calculation off, and the calculation
                    // checks below apply only when it is set.
                    if (!string.IsNullOrEmpty(CalculationTitle))
                        if (CalculationDataType == Enumerations.DataTypeSimple.Undefined)
                            throw new ValidationNullException("CalculationDataType");
                    break;
                case "CalculationDecimalPlaces":
                    if (!string.IsNullOrEmpty(CalculationTitle))
                        ValidationHelper.ValidateNegativeValue("CalculationDecimalPlaces", CalculationDecimalPlaces);
                    break;
                case "CalculationValue":
                    if (!string.IsNullOrEmpty(CalculationTitle))
                    {
                        // When a calculation is on, an empty string passes this null check and is
                        // left to ValidateDataType.
                        if (CalculationValue == null)
                            throw new ValidationNullException(propertyName);
                        // The value is checked against CalculationDataType and
                        // CalculationDecimalPlaces, not against the field's own DataType and
                        // DecimalPlaces.
                        ValidationHelper.ValidateDataType(propertyName, (int)CalculationDataType, CalculationValue, CalculationDecimalPlaces, 255);
                    }
                    else
                    {
                        // With no calculation, a leftover value is rejected so unused settings
                        // don't linger.
                        if (CalculationValue != null && !string.IsNullOrEmpty(CalculationValue))
                            throw new ValidationException(propertyName, CalculationValue, Resources.Error_ValueHasToBeEmptyFormat(propertyName));
                    }
                    break;
                case "CalculationSql":
                    if (!string.IsNullOrEmpty(CalculationTitle))
                        ValidationHelper.NullValidation("CalculationSql", CalculationSql);
                    break;
                case "Order":
                case "OrderDesc":
                    break;
                case "DataType":
                    // Undefined counts as no type set and is reported as a missing value, not as a
                    // wrong one.
                    if (DataType == Enumerations.DataTypeExtended.Undefined)
                        throw new ValidationNullException("DataType");
                    // A data class reference is forbidden on any type but DataClassKey and
                    // required with it, as the DataClass cases below check.
                    if (DataType != Enumerations.DataTypeExtended.DataClassKey)
                        ValidationHelper.ValidateForbiddenReference("DataClassPartnerId", DataClassPartnerId, "DataClassPackageId", DataClassPackageId, "DataClassName", DataClassName);
                    break;
                case "DataTypeIndexedInfos":
                    // List and indexed types need at least one entry; both null and an empty list
                    // are reported as missing.
                    if (DataType == Enumerations.DataTypeExtended.StringList || DataType == Enumerations.DataTypeExtended.IndexedString || DataType == Enumerations.DataTypeExtended.IndexedImage)
                        if (DataTypeIndexedInfos == null || DataTypeIndexedInfos.Count == 0)
                            throw new ValidationNullException("DataTypeIndexedInfos");
                    // Entries are validated whenever present, even for types that don't need them.
                    if (DataTypeIndexedInfos != null && DataTypeIndexedInfos.Count > 0)
                    {
                        // Each entry's own Validate throws on failure, so the first failing entry
                        // ends the loop and leaves the later entries unchecked.
                        DataTypeIndexedInfos.ForEach(p => p.Validate());
                    }
                    break;
                case "DataClassPartnerId":
                case "DataClassPackageId":
                // These three names are not in Validate or EvalValidate; they are reached only
                // when called by name.
                case "DataClassName":
                    // All three names lead to the same combined check, so validating any one of
                    // them checks the whole reference, and only when DataType is DataClassKey.
                    if (DataType == Enumerations.DataTypeExtended.DataClassKey)
                        ValidationHelper.ValidateReference("DataClassPartnerId", DataClassPartnerId, "DataClassPackageId", DataClassPackageId, "DataClassName", DataClassName);
                    break;
                case "DecimalPlaces":
                    // DecimalPlaces is checked on every field, whatever its DataType, by the same
                    // negative-value rule.
                    ValidationHelper.ValidateNegativeValue("DecimalPlaces", DecimalPlaces);
                    break;
                case "DecimalPlacesDefinedByField":
                    // The flag IsDecimalPlacesDefinitionInParent is passed as the third argument,
                    // so the result depends on that flag as well as on the name itself.
                    ValidationHelper.ValidateName("DecimalPlacesDefinedByField", DecimalPlacesDefinedByField, IsDecimalPlacesDefinitionInParent);
                    break;
                case "DataReferencePartnerId":
                    // The partner id is limited to 10 characters, and the package id below to 20.
                    ValidationHelper.StringLengthValidation("DataReferencePartnerId", DataReferencePartnerId, 10);
                    break;
                case "DataReferencePackageId":
                    ValidationHelper.StringLengthValidation("DataReferencePackageId", DataReferencePackageId, 20);
                    break;
                case "DataReferenceName":
                    // The false passed here is a fixed argument, unlike the
                    // DecimalPlacesDefinedByField case, which passes a property value.
                    ValidationHelper.ValidateName("DataReferenceName", DataReferenceName, false);
                    break;
                case "TrafficLightParameter1":
                    // A traffic light parameter name may be up to 70 characters; the same limit
                    // applies to parameter 2.
                    ValidationHelper.StringLengthValidation("TrafficLightParameter1", TrafficLightParameter1, 70);
                    break;
                case "TrafficLightParameter1DataType":
                    // A traffic light parameter is on only while its name is non-empty; the type,
                    // value and decimal checks that follow depend on it.
                    if (!string.IsNullOrEmpty(TrafficLightParameter1))
                        if (TrafficLightParameter1DataType == Enumerations.DataTypeSimple.Undefined)
                            throw new ValidationNullException("TrafficLightParameter1DataType");
                    break;
                case "TrafficLightParameter1Value":
                    if (!string.IsNullOrEmpty(TrafficLightParameter1))
                    {
                        if (TrafficLightParameter1Value == null)
                            throw new ValidationNullException(propertyName);
                        // The value is checked through its text form, using the parameter's own
                        // type and decimal places.
                        ValidationHelper.ValidateDataType(propertyName, (int)TrafficLightParameter1DataType, TrafficLightParameter1Value.ToString(), TrafficLightParameter1DecimalPlaces, 255);
                    }
                    else
                    {
                        // With no parameter name, a value whose text form is empty passes, and any
                        // other value is rejected.
                        if (TrafficLightParameter1Value != null && !string.IsNullOrEmpty(TrafficLightParameter1Value.ToString()))
                            throw new ValidationException(propertyName, TrafficLightParameter1Value, Resources.Error_ValueHasToBeEmptyFormat(propertyName));
                    }
                    break;
                case "TrafficLightParameter1DecimalPlaces":
                    if (!string.IsNullOrEmpty(TrafficLightParameter1))
                        ValidationHelper.ValidateNegativeValue("TrafficLightParameter1DecimalPlaces", TrafficLightParameter1DecimalPlaces);
                    break;
                case "TrafficLightParameter2":
                    // Parameter 2 follows the same rules as parameter 1, and each parameter
                    // depends only on its own name, type, value and decimal places.
                    ValidationHelper.StringLengthValidation("TrafficLightParameter2", TrafficLightParameter2, 70);
                    break;
                case "TrafficLightParameter2DataType":
                    // As for parameter 1, Undefined is rejected only while TrafficLightParameter2
                    // is non-empty.
                    if (!string.IsNullOrEmpty(TrafficLightParameter2))
                        if (TrafficLightParameter2DataType == Enumerations.DataTypeSimple.Undefined)
                            throw new ValidationNullException("TrafficLightParameter2DataType");
                    break;
                case "TrafficLightParameter2Value":
                    // A set parameter 2 needs a non-null value; an unset one must carry no value
                    // with non-empty text.
                    if (!string.IsNullOrEmpty(TrafficLightParameter2))
                    {
                        if (TrafficLightParameter2Value == null)
                            throw new ValidationNullException(propertyName);
                        // The value is checked through its text form against parameter 2's own
                        // type and decimal places.
                        ValidationHelper.ValidateDataType(propertyName, (int)TrafficLightParameter2DataType, TrafficLightParameter2Value.ToString(), TrafficLightParameter2DecimalPlaces, 255);
                    }
                    else
                    {
                        if (TrafficLightParameter2Value != null && !string.IsNullOrEmpty(TrafficLightParameter2Value.ToString()))
                            throw new ValidationException(propertyName, TrafficLightParameter2Value, Resources.Error_ValueHasToBeEmptyFormat(propertyName));
                    }
                    break;
                case "TrafficLightParameter2DecimalPlaces":
                    // The decimal places of parameter 2 are checked only while its name is set, so
                    // an unused parameter can hold any number.
                    if (!string.IsNullOrEmpty(TrafficLightParameter2))
                        ValidationHelper.ValidateNegativeValue("TrafficLightParameter2DecimalPlaces", TrafficLightParameter2DecimalPlaces);
                    break;
            }
        }
        #endregion

        #region ToString
        public override string ToString()
        {
            // Only Name and DataType are shown; the enum prints by its name, so a field named
            // Amount of type Integer gives "DataSourceField: Name=Amount, DataType=Integer".
            return string.Format("DataSourceField: Name={0}, DataType={1}", Name, DataType);
        }
        #endregion
    }
}

/*
 * Describes a list part in metadata: ListPart, its columns (ListPartField) and a typed set class
 * for each. Every property reads and writes a keyed store through GetValue and the indexer, or
 * GetChild and SetChild for child elements, using MetadataConstants names, so that store holds all
 * state and any property left unset keeps the store's default. The capacity constructors reserve
 * extra slots and fill defaults, while the container constructors wrap data that already exists.
 * Validation runs two ways: Validate() calls the per-property Validate(string) checks and throws
 * at the first failure, and EvalValidate() gathers failures into a sorted list. ListPart
 * validation also walks its Fields, and GetResourceConsumptionIndex weights those fields by data
 * type.
 */
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    ///   Data structure class for a list part.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class ListPart : Part
    {
        /// <summary>
        ///   Number of default values used internally.
        /// </summary>
        private const int DefaultValuesCount = 4;

        /// <summary>
        ///   Creates a part with all properties being empty.
        /// </summary>
        public ListPart()
            : this(0, 0)
        {
        }

        /// <summary>
        ///   Creates a part with capacity and childernCapacity.
        /// </summary>
        /// <param name="capacity"> Capacity of the values collection. </param>
        /// <param name="childrenCapacity"> Capacit of the childern collection. </param>
        public ListPart(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Defaults are filled only on this path. The parameterless constructor chains here,
            // while the container constructor skips Initialize and keeps whatever values the
            // container already holds.
            Initialize();
        }

        /// <param name="container"> Container that contains the property data. </param>
        public ListPart(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// Runs once, after base construction. Its four Fill calls match DefaultValuesCount, so
        /// they fit in the capacity + 4 slots passed to the base constructor; adding a default here
        /// means raising that constant as well.
        /// </summary>
        private void Initialize()
        {
            // Set defaults for values. These values will be removed when they do not match the default anymore.
            Fill(MetadataConstants.Type, Enumerations.PartType.List);
            Fill(MetadataConstants.CanSort, true);
            // DisplayDataOnKey starts at 0 here, and the switch in Validate(string) below adds no
            // check of its own for it.
            Fill(MetadataConstants.DisplayDataOnKey, 0);
            Fill(MetadataConstants.IsAvailableForControlCenter, false);
        }

        /// <summary>
        ///   Gets or sets the selection partner ID.
        /// </summary>
        [MetadataProperty]
        public string SelectionPartPartnerId
        {
            get
            {
                return GetValue<string>(MetadataConstants.SelectionPartPartnerId);
            }
            set
            {
                this[MetadataConstants.SelectionPartPartnerId] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the selection package ID.
        /// </summary>
        [MetadataProperty]
        public string SelectionPartPackageId
        {
            get
            {
                return GetValue<string>(MetadataConstants.SelectionPartPackageId);
            }
            set
            {
                this[MetadataConstants.SelectionPartPackageId] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the selection part name.
        /// </summary>
        [MetadataProperty]
        public string SelectionPartName
        {
            get
            {
                return GetValue<string>(MetadataConstants.SelectionPartName);
            }
            set
            {
                this[MetadataConstants.SelectionPartName] = value;
            }
        }

        /// <summary>
        ///   Gets the selection part name, partner ID and package ID.
        /// </summary>
        public string SelectionPartFullName
        {
            get
            {
                // Yields a combined key only when name, partner ID and package ID are all
                // non-empty. For example, a name and a partner ID set with a null package ID gives
                // "" rather than a partial key, so callers can test for "" to tell that the
                // reference is incomplete.
                return !string.IsNullOrEmpty(SelectionPartName)
                       && !string.IsNullOrEmpty(SelectionPartPartnerId)
                       && !string.IsNullOrEmpty(SelectionPartPackageId)
                           ? Formatting.BuildMetadataSolutionKey(SelectionPartName, SelectionPartPartnerId, SelectionPartPackageId)
                           : "";
            }
        }

        /// <summary>
        ///   Gets or sets the selection part definition.
        /// </summary>
        public SelectionPart SelectionPart
        {
            get
            {
                // The child element is stored under its own key, apart from the three string
                // properties that name it; setting one does not update the others.
                return GetChild<SelectionPart>(MetadataConstants.SelectionPart);
            }
            set
            {
                SetChild(value, MetadataConstants.SelectionPart);
            }
        }

        /// <summary>
        ///   Gets or sets the data source.
        /// </summary>
        public DataSource DataSource
        {
            get
            {
                return GetChild<DataSource>(MetadataConstants.DataSource);
            }
            set
            {
                SetChild(value, MetadataConstants.DataSource);
            }
        }

        /// <summary>
        ///   Gets or sets the data source partner ID.
        /// </summary>
        [MetadataProperty]
        public string DataSourcePartnerId
        {
            get
            {
                return GetValue<string>(MetadataConstants.DataSourcePartnerId);
            }
            set
            {
                this[MetadataConstants.DataSourcePartnerId] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the data source package ID.
        /// </summary>
        [MetadataProperty]
        public string DataSourcePackageId
        {
            get
            {
                return GetValue<string>(MetadataConstants.DataSourcePackageId);
            }
            set
            {
                this[MetadataConstants.DataSourcePackageId] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the data sources name.
        /// </summary>
        [MetadataProperty]
        public string DataSourceName
        {
            get
            {
                return GetValue<string>(MetadataConstants.DataSourceName);
            }
            set
            {
                this[MetadataConstants.DataSourceName] = value;
            }
        }

        /// <summary>
        ///   Gets the data source name, partner ID and package ID.
        /// </summary>
        public string DataSourceFullName
        {
            get
            {
                // Same all-or-nothing rule as SelectionPartFullName: any missing part of the three
                // gives "".
                return !string.IsNullOrEmpty(DataSourceName)
                       && !string.IsNullOrEmpty(DataSourcePartnerId)
                       && !string.IsNullOrEmpty(DataSourcePackageId)
                           ? Formatting.BuildMetadataSolutionKey(DataSourceName, DataSourcePartnerId, DataSourcePackageId)
                           : "";
            }
        }

        /// <summary>
        ///   Gets or sets a value indicating wheter sorting is possible (=true) or not (=false).
        /// </summary>
        [MetadataProperty]
        public bool CanSort
        {
            get
            {
                return GetValue<bool>(MetadataConstants.CanSort);
            }
            set
            {
                this[MetadataConstants.CanSort] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the function set.
        /// </summary>
        [CanBeNull]
        public FunctionSet FunctionSet
        {
            get
            {
                // Unlike FunctionSetActivationList and Fields, this getter passes no factory,
                // which fits its CanBeNull mark; callers must handle null.
                return GetChild<FunctionSet>(MetadataConstants.FunctionSet);
            }
            set
            {
                SetChild(value, MetadataConstants.FunctionSet);
            }
        }

        /// <summary>
        ///   Gets or sets the function set partner ID.
        /// </summary>
        [MetadataProperty]
        public string FunctionSetPartnerId
        {
            get
            {
                return GetValue<string>(MetadataConstants.FunctionSetPartnerId);
            }
            set
            {
                this[MetadataConstants.FunctionSetPartnerId] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the function set package ID.
        /// </summary>
        [MetadataProperty]
        public string FunctionSetPackageId
        {
            get
            {
                return GetValue<string>(MetadataConstants.FunctionSetPackageId);
            }
            set
            {
                this[MetadataConstants.FunctionSetPackageId] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the function set's name.
        /// </summary>
        [MetadataProperty]
        public string FunctionSetName
        {
            get
            {
                return GetValue<string>(MetadataConstants.FunctionSetName);
            }
            set
            {
                this[MetadataConstants.FunctionSetName] = value;
            }
        }

        /// <summary>
        ///   Gets the function set's name, partner ID and package ID.
        /// </summary>
        public string FunctionSetFullName
        {
            get
            {
                return !string.IsNullOrEmpty(FunctionSetName)
                       && !string.IsNullOrEmpty(FunctionSetPartnerId)
                       && !string.IsNullOrEmpty(FunctionSetPackageId)
                           ? Formatting.BuildMetadataSolutionKey(FunctionSetName, FunctionSetPartnerId, FunctionSetPackageId)
                           : "";
            }
        }

        /// <summary>
        ///   Gets or sets FunctionSetActivationList.
        /// </summary>
        [MetadataProperty, NotNull]
        public FunctionSetActivations FunctionSetActivationList
        {
            get
            {
                // Supplies a factory that builds an empty FunctionSetActivations, in line with the
                // NotNull mark on this property.
                return GetChild<FunctionSetActivations>(MetadataConstants.FunctionSetActivationList, () => new FunctionSetActivations());
            }
            set
            {
                SetChild(value, MetadataConstants.FunctionSetActivationList);
            }
        }

        /// <summary>
        ///   Gets or sets the fields.
        /// </summary>
        [MetadataProperty, NotNull]
        public ListPartFields Fields
        {
            get
            {
                // Fields gets an empty ListPartFields factory the same way; Validate,
                // EvalValidate, AdHocFilters and GetResourceConsumptionIndex all enumerate this
                // collection.
                return GetChild<ListPartFields>(MetadataConstants.Fields, () => new ListPartFields());
            }
            set
            {
                SetChild(value, MetadataConstants.Fields);
            }
        }

        /// <summary>
        ///   Gets or sets the number of frozen columns.
        /// </summary>
        public int FrozenColumnCount
        {
            get
            {
                return GetValue<int>(MetadataConstants.FrozenColumnCount);
            }
            set
            {
                this[MetadataConstants.FrozenColumnCount] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the export buttons.
        /// </summary>
        public ExportButtons ExportButtons
        {
            get
            {
                return GetChild<ExportButtons>(MetadataConstants.ExportButtons, () => new ExportButtons());
            }
            set
            {
                SetChild(value, MetadataConstants.ExportButtons);
            }
        }

        /// <summary>
        ///   Gets or sets the value for the total line.
        /// </summary>
        public bool HasTotalLine
        {
            get
            {
                return GetValue<bool>(MetadataConstants.HasTotalLine);
            }
            set
            {
                this[MetadataConstants.HasTotalLine] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the active named filter configuration. Indicates the current filter in the UI.
        /// </summary>
        public string ActiveNamedFilterName
        {
            get
            {
                return GetValue<string>(MetadataConstants.ActiveNamedFilterName);
            }
            set
            {
                this[MetadataConstants.ActiveNamedFilterName] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the named filters.
        /// </summary>
        public FilterConfigurations NamedFilters
        {
            get
            {
                // Named filters come with an empty-set factory, while ActiveNamedFilterName is a
                // separate string value; nothing in this class checks that the name matches an
                // entry here.
                return GetChild<FilterConfigurations>(MetadataConstants.NamedFilters, () => new FilterConfigurations());
            }
            set
            {
                SetChild(value, MetadataConstants.NamedFilters);
            }
        }

        /// <summary>
        ///   Gets the ad-hoc filters.
        /// </summary>
        public FieldFilters AdHocFilters
        {
            get
            {
                // A new set is built on every read, so adding to or removing from the result does
                // not change Fields.
                var filters = new FieldFilters();
                // Fields whose AdHocFilter is null are skipped, so a part with no ad-hoc filters
                // yields an empty set.
                filters.AddRange(
                                 Fields
                                 .Where(field => field.AdHocFilter != null)
                                 .Select(field => field.AdHocFilter));
                // Every collected filter is flagged active before return, so filters read through
                // this property always report IsFilterActive as true.
                filters.ForEach(p => p.IsFilterActive = true);
                return filters;
            }
        }

        /// <summary>
        /// Gets or sets the read mode for the list part.
        /// </summary>
        public Enumerations.ListPartReadMode ReadMode
        {
            // Stored under the literal key "Mode" rather than a MetadataConstants entry, so any
            // other code that reads this value must use the same string.
            get { return GetValue<Enumerations.ListPartReadMode>("Mode"); }
            set { this["Mode"] = value; }
        }

        /// <summary>
        /// Gets or sets the search control of a list part.
        /// </summary>
        public bool? ShowSearchControl
        {
            // Nullable, so callers can tell null apart from true and false.
            get { return GetValue<bool?>(MetadataConstants.ShowSearchControl); }
            set { this[MetadataConstants.ShowSearchControl] = value; }
        }

        /// <summary>
        ///   Gets or sets the record limit.
        /// </summary>
        public int RecordLimit
        {
            // Read and written without any range check in this class.
            get { return GetValue<int>(MetadataConstants.RecordLimit); }
            set { this[MetadataConstants.RecordLimit] = value; }
        }

        /// <summary>
        ///   Validates the properties of the part.
        /// </summary>
        public override void Validate()
        {
            // Base checks run first. After that each named property goes through this class's
            // Validate(string), and the first failure throws, so later properties and the field
            // checks are not reached.
            base.Validate();

            // This order decides which error surfaces first when several properties are invalid.
            Validate(MetadataConstants.DataSourcePartnerId);
            Validate(MetadataConstants.DataSourcePackageId);
            Validate(MetadataConstants.DataSourceName);
            Validate(MetadataConstants.ChildTitleExtension);
            Validate(MetadataConstants.Height);
            Validate(MetadataConstants.MinimumHeight);
            Validate(MetadataConstants.RefreshNotifications);
            Validate(MetadataConstants.Refresh);
            Validate(MetadataConstants.FunctionSetPartnerId);
            Validate(MetadataConstants.FunctionSetPackageId);
            Validate(MetadataConstants.FunctionSetName);
            Validate(MetadataConstants.FunctionSetActivationList);
            Validate(MetadataConstants.DisplayDataOnKey);
            Validate(MetadataConstants.DataReplacementMessage);
            Validate(MetadataConstants.ModificationAssemblyName);
            Validate(MetadataConstants.ModificationClassName);

            if (Fields == null)
            {
                throw new ValidationRequiredCollectionEmptyException(MetadataConstants.Fields);
            }

            if (Fields != null)
            {
                // Each field validates itself in list order; the first field that fails throws and
                // stops the rest, including the traffic-light count below.
                Fields.ForEach(p => p.Validate());
                // At most one field may use the AsCellBackground traffic light. For example, two
                // such fields give a count of 2 and throw, with the two property names joined by
                // "." as the property path.
                var count = Fields.Where(p => p.TrafficLight == Enumerations.TrafficLightType.AsCellBackground).Count();
                if (count > 1)
                {
                    throw new ValidationException(
                                                  String.Join(".", MetadataConstants.Fields, MetadataConstants.TrafficLight),
                                                  Fields,
                                                  "Too many fields with a traffic light type 'AsCellBackground' option.");
                }
            }
        }

        /// <summary>
        /// Unlike Validate(), this collects errors instead of throwing, so one call reports every
        /// failing property at once. It starts from the list that base.EvalValidate returns.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            var errors = base.EvalValidate();

            // Mirrors the list in Validate() except RefreshNotifications, which is checked as a
            // list after the fields.
            EvalValidate(errors, MetadataConstants.DataSourcePartnerId);
            EvalValidate(errors, MetadataConstants.DataSourcePackageId);
            EvalValidate(errors, MetadataConstants.DataSourceName);
            EvalValidate(errors, MetadataConstants.ChildTitleExtension);
            EvalValidate(errors, MetadataConstants.Height);
            EvalValidate(errors, MetadataConstants.MinimumHeight);

            EvalValidate(errors, MetadataConstants.Refresh);
            EvalValidate(errors, MetadataConstants.FunctionSetPartnerId);
            EvalValidate(errors, MetadataConstants.FunctionSetPackageId);
            EvalValidate(errors, MetadataConstants.FunctionSetName);
            EvalValidate(errors, MetadataConstants.FunctionSetActivationList);
            EvalValidate(errors, MetadataConstants.DisplayDataOnKey);
            EvalValidate(errors, MetadataConstants.DataReplacementMessage);
            EvalValidate(errors, MetadataConstants.ModificationAssemblyName);
            EvalValidate(errors, MetadataConstants.ModificationClassName);

            // A null Fields is recorded as an error rather than thrown, and the field checks in
            // the else branch are then skipped.
            if (Fields == null)
            {
                AddValidationError(errors, new ValidationRequiredCollectionEmptyException(MetadataConstants.Fields));
            }
            else
            {
                // Field errors are gathered under the Fields name into the same errors list, so a
                // bad field does not hide problems in later fields.
                ExecuteEvalValidateForList(errors, MetadataConstants.Fields, Fields);

                // Same limit of one AsCellBackground field as in Validate(). Here the names are
                // joined by "[]." instead of ".", which marks the property as belonging to list
                // items.
                var count = Fields.Where(p => p.TrafficLight == Enumerations.TrafficLightType.AsCellBackground).Count();
                if (count > 1)
                {
                    AddValidationError(errors, new ValidationException(
                                                  String.Join("[].", MetadataConstants.Fields, MetadataConstants.TrafficLight),
                                                  Fields,
                                                  "Too many fields with a traffic light type 'AsCellBackground' option."));
                }
            }

            // Validate refresh notifications.
            ExecuteEvalValidateForList(errors, MetadataConstants.RefreshNotifications, RefreshNotifications);

            // The list may be empty, which means no failures were found.
            return errors;
        }

        /// <summary>
        ///   Validates the property of the part given as parameter.
        /// </summary>
        /// <param name="propertyName"> Name of the property to validate. </param>
        public override void Validate(string propertyName)
        {
            // Base checks for the property run before the list-part checks below, so a base
            // failure throws first.
            base.Validate(propertyName);

            // Property names this switch does not list (for example DisplayDataOnKey or
            // ModificationClassName) get only the base checks.
            switch (propertyName)
            {
                case MetadataConstants.DataSourcePartnerId:
                    // The null check comes before the length check, so a missing partner ID is
                    // reported as missing rather than as too long.
                    ValidationHelper.NullValidation(MetadataConstants.DataSourcePartnerId, DataSourcePartnerId);
                    ValidationHelper.StringLengthValidation(MetadataConstants.DataSourcePartnerId, DataSourcePartnerId, MetadataConstants.MaxDataSourcePartnerId);
                    break;

                case MetadataConstants.DataSourcePackageId:
                    ValidationHelper.NullValidation(MetadataConstants.DataSourcePackageId, DataSourcePackageId);
                    ValidationHelper.StringLengthValidation(MetadataConstants.DataSourcePackageId, DataSourcePackageId, MetadataConstants.MaxDataSourcePackageId);
                    break;

                case MetadataConstants.DataSourceName:
                    // The name check is delegated to ValidationHelper.ValidateName with its flag
                    // set to true.
                    ValidationHelper.ValidateName(MetadataConstants.DataSourceName, DataSourceName, true);
                    break;

                case MetadataConstants.ChildTitleExtension:
                    // Length is checked against MaxChildTitleExtensionLength.
                    ValidationHelper.StringLengthValidation(MetadataConstants.ChildTitleExtension, ChildTitleExtension, MetadataConstants.MaxChildTitleExtensionLength);
                    break;

                case MetadataConstants.Height:
                    // Height must lie between MinPartHeight and MaxPartHeight.
                    ValidationHelper.ValidateRange(MetadataConstants.Height, Height, MetadataConstants.MinPartHeight, MetadataConstants.MaxPartHeight);
                    break;

                case MetadataConstants.MinimumHeight:
                    // MinimumHeight shares the lower bound MinPartHeight but has its own upper
                    // bound, MaxMinHeight.
                    ValidationHelper.ValidateRange(MetadataConstants.MinimumHeight, MinimumHeight, MetadataConstants.MinPartHeight, MetadataConstants.MaxMinHeight);
                    break;

                case MetadataConstants.RefreshNotifications:
                    // A null or empty notification list passes. Otherwise each notification
                    // validates itself, and the first failure throws.
                    if (RefreshNotifications != null && RefreshNotifications.Count > 0)
                    {
                        RefreshNotifications.ForEach(p => p.Validate());
                    }

                    break;

                case MetadataConstants.Refresh:
                    ValidationHelper.ValidateRange(MetadataConstants.Refresh, Refresh, MetadataConstants.MinRefresh, MetadataConstants.MaxRefresh);
                    break;

                // These names are listed so that they are recognised explicitly, but nothing
                // beyond the base checks runs for them.
                case MetadataConstants.FunctionSetPartnerId:
                case MetadataConstants.FunctionSetPackageId:
                case MetadataConstants.FunctionSetName:
                case MetadataConstants.FunctionSetActivationList:
                    // Never perform any additional validation on these properties.
                    break;
            }
        }

        /// <inheritdoc />
        public override int GetResourceConsumptionIndex()
        {
            // Sums a weight for each field by data type; a part with no fields scores 0.
            var weight = 0;
            foreach (var field in Fields)
            {
                switch (field.DataType)
                {
                    case Enumerations.DataTypeExtended.Boolean:
                    case Enumerations.DataTypeExtended.Integer:
                    case Enumerations.DataTypeExtended.IndexedString:
                    case Enumerations.DataTypeExtended.IndexedImage:
                        // Compact types cost 2 each.
                        weight += 2;
                        break;
                    case Enumerations.DataTypeExtended.Decimal:
                    case Enumerations.DataTypeExtended.Date:
                    case Enumerations.DataTypeExtended.DateTime:
                    case Enumerations.DataTypeExtended.Time:
                    case Enumerations.DataTypeExtended.Duration:
                    case Enumerations.DataTypeExtended.Currency:
                        // Numeric, date, time, duration and currency types cost 4 each.
                        weight += 4;
                        break;
                    case Enumerations.DataTypeExtended.String:
                        // Strings cost 10. For example, one Integer, one Date and one String field
                        // give 2 + 4 + 10 = 16.
                        weight += 10;
                        break;
                    // Undefined, DataClassKey and any type not listed above also cost 10, the same
                    // as a string.
                    case Enumerations.DataTypeExtended.Undefined:
                    case Enumerations.DataTypeExtended.DataClassKey:
                    default:
                        weight += 10;
                        break;
                }
            }

            return weight;
        }


        /// <inheritdoc />
        public override string ToString()
        {
            // Used for debugging and logging, showing the name and key value.
            return string.Format("ListPart: Name={0}, KeyValue={1}", Name, KeyValue);
        }
    }

    /// <summary>
    ///   Dynamic list data structure class for all belonging list parts.
    /// </summary>
    [Serializable]
    public class ListParts : DataContainerSet<ListPart>
    {
        public ListParts()
        {
        }

        /// <param name="element"> Element that contains the properties. </param>
        public ListParts(IDataContainerElement element)
            : base(element)
        {
        }

        /// <inheritdoc />
        public override string ToString()
        {
            // Shows only the element count.
            return string.Format("ListParts: Count={0}", Count);
        }
    }


    /// <summary>
    ///   Data structure class for a list part's field.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class ListPartField : FieldElement, ILicensedElement
    {
        /// <summary>
        ///   Number of default values used internally.
        /// </summary>
        private const int DefaultValuesCount = 12;

        /// <summary>
        ///   Default constructor.
        /// </summary>
        public ListPartField()
            : this(0, 0)
        {
        }

        /// <summary>
        ///   Constructor which sets data capacity.
        /// </summary>
        /// <param name="capacity"> Capacity of the values collection. </param>
        /// <param name="childrenCapacity"> Capacit of the childern collection. </param>
        public ListPartField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // As with ListPart, only this path fills the defaults; the container constructor
            // leaves the stored values as they are.
            Initialize();
        }

        /// <param name="container"> Container that contains the property data. </param>
        public ListPartField(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// Defaults set here feed the checks in Validate(string). For example, Position starts at
        /// 0, so a visible field fails validation until it is given a positive position.
        /// </summary>
        private void Initialize()
        {
            // Set defaults for values. These values will be removed when they do not match the default anymore.
            Fill(MetadataConstants.Width, 150);
            // Visible is the default, which means both the Width and the Position checks apply
            // unless Visibility is changed.
            Fill(MetadataConstants.Visibility, Enumerations.Visibility.Visible);
            Fill(MetadataConstants.Position, 0);
            Fill(MetadataConstants.Alignment, Enumerations.Alignment.Left);
            Fill(MetadataConstants.Functionality, Enumerations.Functionality.None);
            // The traffic light starts Disabled with valuation BigRed, so the Undefined-valuation
            // check passes on a new field.
            Fill(MetadataConstants.TrafficLight, Enumerations.TrafficLightType.Disabled);
            Fill(MetadataConstants.TrafficLightValuation, Enumerations.TrafficLightValuation.BigRed);
            Fill(MetadataConstants.IsTrafficLightLimitGreenInclusive, true);
            Fill(MetadataConstants.IsTrafficLightLimitYellowInclusive, true);
            // License flags start at 0; together with the LicenseOptionFlags rule, setting a
            // license application also requires non-zero flags.
            Fill(MetadataConstants.LicenseOptionFlags, 0);
            Fill(MetadataConstants.SageLicenseOptionFlags, 0);
        }

        public bool IsSortable
        {
            get
            {
                return GetValue<bool>(MetadataConstants.IsSortable);
            }
            set
            {
                this[MetadataConstants.IsSortable] = value;
            }
        }

        public bool IsOrderedAsc
        {
            get
            {
                return GetValue<bool>(MetadataConstants.IsOrderedAsc);
            }
            set
            {
                this[MetadataConstants.IsOrderedAsc] = value;
            }
        }

        public bool IsOrderedDesc
        {
            get
            {
                return GetValue<bool>(MetadataConstants.IsOrderedDesc);
            }
            set
            {
                this[MetadataConstants.IsOrderedDesc] = value;
            }
        }

        /// <summary>
        /// Functionality defaults to None from Initialize and has no check in Validate(string).
        /// </summary>
        [MetadataProperty]
        public Enumerations.Functionality Functionality
        {
            get
            {
                return GetValue<Enumerations.Functionality>(MetadataConstants.Functionality);
            }
            set
            {
                this[MetadataConstants.Functionality] = value;
            }
        }

        /// <summary>
        /// Gets or sets the behavior of data in total line.
        /// </summary>
        public Enumerations.TotalLineFieldBehavior IncludeInTotalLine
        {
            get
            {
                return GetValue<Enumerations.TotalLineFieldBehavior>(MetadataConstants.IncludeInTotalLine);
            }
            set
            {
                this[MetadataConstants.IncludeInTotalLine] = value;
            }
        }

        /// <summary>
        ///   Gets or sets the country.
        /// </summary>
        public ComparableEnum<Enumerations.Country> Country
        {
            // Always returns All, and the setter discards what it is given, so this field has no
            // stored country value.
            get { return Enumerations.Country.All; }
            set { }
        }

        /// <summary>
        /// Gets or sets the license application for field.
        /// </summary>
        [MetadataProperty]
        public string LicenseApplication
        {
            get
            {
                return GetValue<string>(MetadataConstants.LicenseApplication);
            }
            set
            {
                this[MetadataConstants.LicenseApplication] = value;
            }
        }

        /// <summary>
        /// Gets or sets the license option flags which apply for specific field.
        /// </summary>
        [MetadataProperty]
        public int LicenseOptionFlags
        {
            get
            {
                return GetValue<int>(MetadataConstants.LicenseOptionFlags);
            }
            set
            {
                this[MetadataConstants.LicenseOptionFlags] = value;
            }
        }

        /// <summary>
        /// Gets or sets the vendor license application for field.
        /// </summary>
        [MetadataProperty]
        public string SageLicenseApplication
        {
            get
            {
                return GetValue<string>(MetadataConstants.SageLicenseApplication);
            }
            set
            {
                this[MetadataConstants.SageLicenseApplication] = value;
            }
        }

        /// <summary>
        /// Gets or sets the vendor license option flags which apply for specific field.
        /// </summary>
        [MetadataProperty]
        public int SageLicenseOptionFlags
        {
            get
            {
                return GetValue<int>(MetadataConstants.SageLicenseOptionFlags);
            }
            set
            {
                this[MetadataConstants.SageLicenseOptionFlags] = value;
            }
        }


        /// <summary>
        ///   Validates all properties. Thereby all mandatory properties are required.
        /// </summary>
        public override void Validate()
        {
            // Runs each listed property through Validate(string) in this order and throws at the
            // first failure.
            Validate(MetadataConstants.Name);
            Validate(MetadataConstants.Width);
            Validate(MetadataConstants.Position);
            Validate(MetadataConstants.TrafficLightValuation);
            Validate(MetadataConstants.LicenseApplication);
            Validate(MetadataConstants.LicenseOptionFlags);
            Validate(MetadataConstants.SageLicenseApplication);
            Validate(MetadataConstants.SageLicenseOptionFlags);
        }

        /// <summary>
        /// Collects the same properties as Validate() into the list that base.EvalValidate returns,
        /// without stopping at the first failure.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            var errors = base.EvalValidate();

            EvalValidate(errors, MetadataConstants.Name);
            EvalValidate(errors, MetadataConstants.Width);
            EvalValidate(errors, MetadataConstants.Position);
            EvalValidate(errors, MetadataConstants.TrafficLightValuation);
            EvalValidate(errors, MetadataConstants.LicenseApplication);
            EvalValidate(errors, MetadataConstants.LicenseOptionFlags);
            EvalValidate(errors, MetadataConstants.SageLicenseApplication);
            EvalValidate(errors, MetadataConstants.SageLicenseOptionFlags);

            return errors;
        }

        /// <summary>
        ///   Validates the property of the list part field given as parameter.
        /// </summary>
        /// <param name="propertyName"> Name of the property to validate. </param>
        public override void Validate(string propertyName)
        {
            // Base property checks run first, and the field-specific rules below follow them.
            base.Validate(propertyName);

            // Property names not listed here get only the base checks.
            switch (propertyName)
            {
                case MetadataConstants.Width:
                    // Forbidden fields skip the width range, so any width is accepted for them;
                    // all other visibilities must stay between MinFieldWidth and MaxFieldWidth.
                    if (Visibility != Enumerations.Visibility.Forbidden)
                    {
                        ValidationHelper.ValidateRange(MetadataConstants.Width, Width, MetadataConstants.MinFieldWidth, MetadataConstants.MaxFieldWidth);
                    }

                    break;

                case MetadataConstants.Position:
                    // Only visible fields need a position greater than zero, so hidden fields may
                    // keep the default 0.
                    if (Visibility == Enumerations.Visibility.Visible)
                    {
                        ValidationHelper.ValidateGreaterThanZeroValue(MetadataConstants.Position, Position);
                    }

                    break;

                case MetadataConstants.TrafficLightValuation:
                    // The comparison relies on enum order: any traffic light type above Disabled
                    // needs a defined valuation, while a disabled light accepts Undefined.
                    if (TrafficLight > Enumerations.TrafficLightType.Disabled && TrafficLightValuation == Enumerations.TrafficLightValuation.Undefined)
                    {
                        throw new ValidationNullException(MetadataConstants.TrafficLightValuation);
                    }

                    break;

                case MetadataConstants.LicenseApplication:
                    // An empty or null application is allowed; only a non-empty value is checked
                    // against the length limit of 20.
                    if (!string.IsNullOrEmpty(LicenseApplication))
                    {
                        ValidationHelper.StringLengthValidation(MetadataConstants.LicenseApplication, LicenseApplication, 20);
                    }

                    break;

                case MetadataConstants.LicenseOptionFlags:
                    // A license application without flags is rejected. For example, any non-empty
                    // application with the default flags of 0 throws, while flags left at 0
                    // without an application pass.
                    if (!string.IsNullOrEmpty(LicenseApplication) && LicenseOptionFlags == 0)
                    {
                        throw new ValidationException(MetadataConstants.LicenseOptionFlags, LicenseOptionFlags, string.Format(Resources.Error_ValueCannotBeZero, MetadataConstants.LicenseOptionFlags));
                    }

                    break;

                case MetadataConstants.SageLicenseApplication:
                    // The vendor license application follows the same rule as LicenseApplication:
                    // it is checked only when non-empty, against a length of 20.
                    if (!string.IsNullOrEmpty(SageLicenseApplication))
                    {
                        ValidationHelper.StringLengthValidation(MetadataConstants.SageLicenseApplication, SageLicenseApplication, 20);
                    }

                    break;

                case MetadataConstants.SageLicenseOptionFlags:
                    // The vendor flags must be non-zero whenever the vendor application is set,
                    // mirroring the LicenseOptionFlags rule.
                    if (!string.IsNullOrEmpty(SageLicenseApplication) && SageLicenseOptionFlags == 0)
                    {
                        throw new ValidationException(MetadataConstants.SageLicenseOptionFlags, SageLicenseOptionFlags, string.Format(Resources.Error_ValueCannotBeZero, MetadataConstants.SageLicenseOptionFlags));
                    }

                    break;
            }
        }

        /// <inheritdoc />
        public override string ToString()
        {
            // Shows only the field name.
            return string.Format("ListPartField: Name={0}", Name);
        }
    }

    /// <summary>
    ///   Dynamic list data structure class for all belonging list part fields.
    /// </summary>
    [Serializable]
    public class ListPartFields : DataContainerSet<ListPartField>
    {
        public ListPartFields()
        {
        }

        /// <param name="element"> Element that contains the properties. </param>
        public ListPartFields(IDataContainerElement element)
            : base(element)
        {
        }

        /// <inheritdoc />
        public override string ToString()
        {
            // Shows only the element count.
            return string.Format("ListPartFields: Count={0}", Count);
        }
    }
}

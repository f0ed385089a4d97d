/*
 * Defines metadata containers for edit parts and info parts, for their fields, and for sets of
 * each. Every property reads or writes a keyed value, or a child, inside the base container under
 * a MetadataConstants key, so the classes keep no state of their own. The sized constructors seed
 * default values, but the container constructors mostly take values as the wrapped element
 * supplies them. Validate() passes a fixed list of property names through Validate(string), which
 * switches on the name. EvalValidate gathers results into the SortedList that the base returns.
 * When AppendToPackageId is set, a part only checks the names that GetPropertiesForAppending
 * returns.
 */
using System;
using System.Linq;
using System.Collections.Generic;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;


namespace Renlarex.Shared.RealTimeData.Common
{
    #region DataEditPart

    /// <summary>
    /// Metadata for an edit part. Scalar settings are kept as keyed values in the base DataPart.
    /// The function set, activation list, navigation part, pages, fields and configuration are kept
    /// as children. Validation builds on the base rules and adds key ranges, reference checks and
    /// names that are required depending on Usage.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataEditPart : DataPart
    {
        /// <summary>
        /// Added to the caller's capacity in the sized constructor; it matches the two values that
        /// Initialize seeds, Type and IsAvailableForMenu.
        /// </summary>
        private const int DefaultValuesCount = 2;

        #region Konstruktoren

        /// <summary>
        /// Delegates to the sized constructor with zero extra capacity, so a part built this way
        /// also gets the seeded defaults.
        /// </summary>
        public DataEditPart()
            : this(0, 0)
        {
        }

        public DataEditPart(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Only this path seeds defaults; the container constructor never calls Initialize.
            Initialize();
        }

        private void Initialize()
        {
            // Marks the part as PartType.DataEdit and starts it hidden from menus, which agrees
            // with the declared default false on IsAvailableForMenu.
            Fill(MetadataConstants.Type, Enumerations.PartType.DataEdit);
            Fill(MetadataConstants.IsAvailableForMenu, false);
        }

        /// <summary>
        /// Wraps an existing container element without calling Initialize, so Type and
        /// IsAvailableForMenu keep whatever the container already holds.
        /// </summary>
        public DataEditPart(IDataContainerElement container)
            : base(container)
        {
        }

        #endregion

        #region properties

        [MetadataProperty]
        public int SpecialPrimaryKey1ForNew
        {
            // Validate(string) holds this key to the range 0 to 9, the same bounds used for
            // PrimaryKey1 to PrimaryKey3.
            get { return GetValue<int>(MetadataConstants.SpecialPrimaryKey1ForNew); }
            set { this[MetadataConstants.SpecialPrimaryKey1ForNew] = value; }
        }

        [MetadataProperty(DefaultValue = Enumerations.Country.All)]
        public override ComparableEnum<Enumerations.Country> Country
        {
            // The getter ignores stored data and always reports Country.All, and the empty setter
            // discards assignments, so an edit part never reports a single country.
            get { return (ComparableEnum<Enumerations.Country>) Enumerations.Country.All; }
            set { }
        }

        [MetadataProperty]
        public string HookName
        {
            get { return GetValue<string>(MetadataConstants.HookName); }
            set { this[MetadataConstants.HookName] = value; }
        }

        /// <summary>
        /// Stored as a child rather than a value and marked CanBeNull; unlike Pages and Fields, its
        /// getter passes GetChild no factory.
        /// </summary>
        [CanBeNull]
        public FunctionSet FunctionSet
        {
            get { return GetChild<FunctionSet>(MetadataConstants.FunctionSet); }
            set { SetChild(value, MetadataConstants.FunctionSet); }
        }

        [MetadataProperty]
        public string FunctionSetPartnerId
        {
            get { return GetValue<string>(MetadataConstants.FunctionSetPartnerId); }
            set { this[MetadataConstants.FunctionSetPartnerId] = value; }
        }

        [MetadataProperty]
        public string FunctionSetPackageId
        {
            get { return GetValue<string>(MetadataConstants.FunctionSetPackageId); }
            set { this[MetadataConstants.FunctionSetPackageId] = value; }
        }
        
        [MetadataProperty(DefaultValue = false)]
        public bool IsAvailableForMenu
        {
            get { return GetValue<bool>(MetadataConstants.IsAvailableForMenu); }
            set { this[MetadataConstants.IsAvailableForMenu] = value; }
        }

        [MetadataProperty]
        public string FunctionSetName
        {
            get { return GetValue<string>(MetadataConstants.FunctionSetName); }
            set { this[MetadataConstants.FunctionSetName] = value; }
        }

        /// <summary>
        /// Builds the solution key only when name, partner id and package id are all non-empty, and
        /// returns an empty string if any of them is null or empty. For example, Name "Sales",
        /// PartnerId "P1" and PackageId "" give "", while all three set give
        /// Formatting.BuildMetadataSolutionKey("Sales", "P1", "K1"), with the name passed first.
        /// </summary>
        public string FunctionSetFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(FunctionSetName)
                    && !string.IsNullOrEmpty(FunctionSetPartnerId)
                    && !string.IsNullOrEmpty(FunctionSetPackageId))
                {
                    return Formatting.BuildMetadataSolutionKey(FunctionSetName, FunctionSetPartnerId, FunctionSetPackageId);
                }
                else
                {
                    return "";
                }
            }
        }
        
        [MetadataProperty]
        public FunctionSetActivations FunctionSetActivationList
        {
            get
            {
                // Passes GetChild a factory that builds an empty FunctionSetActivations for this
                // key.
                return GetChild(MetadataConstants.FunctionSetActivationList, () => new FunctionSetActivations());
            }
            set { SetChild(value, MetadataConstants.FunctionSetActivationList); }
        }

        /// <summary>
        /// Any value other than ListPartEditMode.None requires NavigationPartName; Validate(string)
        /// throws if the name is empty.
        /// </summary>
        [MetadataProperty]
        public Enumerations.ListPartEditMode NavigationPartEditMode
        {
            get { return GetValue<Enumerations.ListPartEditMode>(MetadataConstants.NavigationPartEditMode); }
            set { this[MetadataConstants.NavigationPartEditMode] = value; }
        }

        /// <summary>
        /// When true, NavigationPartName must be set; Validate(string) throws otherwise.
        /// </summary>
        [MetadataProperty]
        public bool NavigationPartAutoSave
        {
            get { return GetValue<bool>(MetadataConstants.NavigationPartAutoSave); }
            set { this[MetadataConstants.NavigationPartAutoSave] = value; }
        }

        [MetadataProperty]
        public string NavigationPartPartnerId
        {
            get { return GetValue<string>(MetadataConstants.NavigationPartPartnerId); }
            set { this[MetadataConstants.NavigationPartPartnerId] = value; }
        }

        [MetadataProperty]
        public string NavigationPartPackageId
        {
            get { return GetValue<string>(MetadataConstants.NavigationPartPackageId); }
            set { this[MetadataConstants.NavigationPartPackageId] = value; }
        }

        [MetadataProperty]
        public string NavigationPartName
        {
            get { return GetValue<string>(MetadataConstants.NavigationPartName); }
            set { this[MetadataConstants.NavigationPartName] = value; }
        }

        /// <summary>
        /// Applies the same all-three-or-empty rule as FunctionSetFullName, here over the
        /// navigation part's name, partner id and package id.
        /// </summary>
        public string NavigationPartFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(NavigationPartName)
                    && !string.IsNullOrEmpty(NavigationPartPartnerId)
                    && !string.IsNullOrEmpty(NavigationPartPackageId))
                {
                    return Formatting.BuildMetadataSolutionKey(NavigationPartName, NavigationPartPartnerId, NavigationPartPackageId);
                }
                else
                {
                    return "";
                }
            }
        }

        /// <summary>
        /// Carries no MetadataProperty attribute, unlike the neighbouring navigation settings, and
        /// has no case in Validate(string).
        /// </summary>
        public string NavigationPartConfigurationId
        {
            get { return GetValue<string>(MetadataConstants.NavigationPartConfigurationId); }
            set { this[MetadataConstants.NavigationPartConfigurationId] = value; }
        }

        /// <summary>
        /// Child holding the navigation part's PartChoice; no factory is passed, and nothing here
        /// validates it.
        /// </summary>
        public PartChoice NavigationPartMetadata
        {
            get { return GetChild<PartChoice>(MetadataConstants.NavigationPartMetadata); }
            set { SetChild(value, MetadataConstants.NavigationPartMetadata); }
        }

        /// <summary>
        /// Marked IsLocalizable and NotNull, and its getter passes a factory for an empty
        /// DataPartPages. Validate and EvalValidate both walk its entries, and it is still checked
        /// when AppendToPackageId is set.
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        [NotNull]
        public DataPartPages Pages
        {
            get { return GetChild(MetadataConstants.Pages, () => new DataPartPages()); }
            set { SetChild(value, MetadataConstants.Pages); }
        }

        [NotNull]
        [MetadataProperty]
        public DataEditPartFields Fields
        {
            get
            {
                // The factory supplies an empty DataEditPartFields; each field's own Validate then
                // runs the sub-part reference checks.
                return GetChild(MetadataConstants.Fields, () => new DataEditPartFields());
            }
            set { SetChild(value, MetadataConstants.Fields); }
        }

        [MetadataProperty]
        public string PermissionPathDesktop
        {
            get { return GetValue<string>(MetadataConstants.PermissionPathDesktop); }
            set { this[MetadataConstants.PermissionPathDesktop] = value; }
        }

        /// <summary>
        /// Decides which names Validate(string) requires: Stammdaten requires DataRecordName, while
        /// Erfassung and StammdatenDataService require DataStructureName.
        /// </summary>
        [MetadataProperty]
        public Enumerations.DataEditUsageEnum Usage
        {
            get { return GetValue<Enumerations.DataEditUsageEnum>(MetadataConstants.Usage); }
            set { this[MetadataConstants.Usage] = value; }
        }

        /// <summary>
        /// Child built through a factory for an empty DataEditConfigurations; it has no
        /// MetadataProperty attribute and no validation case.
        /// </summary>
        public DataEditConfigurations Configuration
        {
            get { return GetChild(MetadataConstants.Configuration, () => new DataEditConfigurations()); }
            set { SetChild(value, MetadataConstants.Configuration); }
        }

        [MetadataProperty]
        public string DataClassFilterValues
        {
            get { return GetValue<string>(MetadataConstants.DataClassFilterValues); }
            set { this[MetadataConstants.DataClassFilterValues] = value; }
        }

        [MetadataProperty]
        public bool UseRuntimeCaching
        {
            get { return GetValue<bool>(MetadataConstants.UseRuntimeCaching); }
            set { this[MetadataConstants.UseRuntimeCaching] = value; }
        }

        #endregion

        #region Validierung

        /// <summary>
        /// Runs the base checks first, then sends each listed name through Validate(string). A
        /// throw from any step ends the walk, so later names go unchecked.
        /// </summary>
        public override void Validate()
        {
            base.Validate();

            Validate(MetadataConstants.PrimaryKey1);
            Validate(MetadataConstants.PrimaryKey2);
            Validate(MetadataConstants.PrimaryKey3);
            // Any one of the three FunctionSet names triggers the same combined reference check,
            // so a single Validate() call checks that triple three times.
            Validate(MetadataConstants.FunctionSetPartnerId);
            Validate(MetadataConstants.FunctionSetPackageId);
            Validate(MetadataConstants.FunctionSetName);
            // FunctionSetActivationList, and later IsAvailableForMenu, reach cases that return
            // right after base.Validate(propertyName), so only the base rules apply to them.
            Validate(MetadataConstants.FunctionSetActivationList);
            Validate(MetadataConstants.SpecialPrimaryKey1ForNew);
            Validate(MetadataConstants.LicenseApplication);
            Validate(MetadataConstants.LicenseOptionFlags);
            Validate(MetadataConstants.SageLicenseApplication);
            Validate(MetadataConstants.SageLicenseOptionFlags);
            Validate(MetadataConstants.Pages);
            Validate(MetadataConstants.FieldGroups);
            Validate(MetadataConstants.Fields);
            Validate(MetadataConstants.IsAvailableForMenu);
            Validate(MetadataConstants.DataRecordName);
            Validate(MetadataConstants.DataStructureName);
            Validate(MetadataConstants.NavigationPartEditMode);
            Validate(MetadataConstants.NavigationPartAutoSave);
        }

        /// <summary>
        /// Starts from the list the base returns, adds results for scalar names through
        /// EvalValidate(list, name), and hands Pages, FieldGroups and Fields, with their current
        /// collections, to ExecuteEvalValidateForList.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> list = base.EvalValidate();

            EvalValidate(list, MetadataConstants.PrimaryKey1);
            EvalValidate(list, MetadataConstants.PrimaryKey2);
            EvalValidate(list, MetadataConstants.PrimaryKey3);
            EvalValidate(list, MetadataConstants.FunctionSetPartnerId);
            EvalValidate(list, MetadataConstants.FunctionSetPackageId);
            EvalValidate(list, MetadataConstants.FunctionSetName);
            EvalValidate(list, MetadataConstants.FunctionSetActivationList);
            EvalValidate(list, MetadataConstants.SpecialPrimaryKey1ForNew);
            EvalValidate(list, MetadataConstants.LicenseApplication);
            EvalValidate(list, MetadataConstants.LicenseOptionFlags);
            EvalValidate(list, MetadataConstants.SageLicenseApplication);
            EvalValidate(list, MetadataConstants.SageLicenseOptionFlags);
            EvalValidate(list, MetadataConstants.IsAvailableForMenu);
            EvalValidate(list, MetadataConstants.DataRecordName);
            EvalValidate(list, MetadataConstants.DataStructureName);
            EvalValidate(list, MetadataConstants.NavigationPartEditMode);
            EvalValidate(list, MetadataConstants.NavigationPartAutoSave);
            // The explicit DataPartPage type argument names the element type for Pages; the
            // FieldGroups and Fields calls leave it to inference.
            ExecuteEvalValidateForList<DataPartPage>(list, MetadataConstants.Pages, Pages);
            ExecuteEvalValidateForList(list, MetadataConstants.FieldGroups, FieldGroups);
            ExecuteEvalValidateForList(list, MetadataConstants.Fields, Fields);

            return list;
        }

        /// <summary>
        /// When AppendToPackageId is non-empty, only names returned by GetPropertiesForAppending
        /// are checked, and every other name returns before base.Validate runs. For example, with
        /// AppendToPackageId set, Fields is still checked, but PrimaryKey1 is skipped unless the
        /// base list contains it.
        /// </summary>
        public override void Validate(string propertyName)
        {
            if (!string.IsNullOrEmpty(AppendToPackageId) && !GetPropertiesForAppending().Contains(propertyName))
                return;

            base.Validate(propertyName);

            // Cases ending in return and cases ending in break behave the same, because nothing
            // follows the switch.
            switch (propertyName)
            {
                case MetadataConstants.PrimaryKey1:
                    // Bounds 0 and 9 go to ValidateRange; PrimaryKey2 and PrimaryKey3 use the same
                    // bounds below.
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey1, 0, 9);
                    return;

                case MetadataConstants.PrimaryKey2:
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey2, 0, 9);
                    return;

                case MetadataConstants.PrimaryKey3:
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey3, 0, 9);
                    return;

                case MetadataConstants.FunctionSetPartnerId:
                case MetadataConstants.FunctionSetPackageId:
                case MetadataConstants.FunctionSetName:
                    // Whichever of the three names arrives, all three values are passed together,
                    // so ValidateOptionalReference judges partner id, package id and name as one
                    // reference.
                    ValidationHelper.ValidateOptionalReference(MetadataConstants.FunctionSetPartnerId, FunctionSetPartnerId,
                        MetadataConstants.FunctionSetPackageId, FunctionSetPackageId, MetadataConstants.FunctionSetName, FunctionSetName);
                    return;

                case MetadataConstants.FunctionSetActivationList:
                    return;

                case MetadataConstants.SpecialPrimaryKey1ForNew:
                    ValidationHelper.ValidateRange(propertyName, SpecialPrimaryKey1ForNew, 0, 9);
                    return;

                case MetadataConstants.Pages:
                    // The null check guards ForEach. Each page's own Validate runs in collection
                    // order, and the first throw stops the rest.
                    if (Pages != null)
                        Pages.ForEach(p => p.Validate());
                    break;

                case MetadataConstants.FieldGroups:
                    if (FieldGroups != null)
                        FieldGroups.ForEach(p => p.Validate());
                    break;

                case MetadataConstants.Fields:
                    if (Fields != null)
                        Fields.ForEach(p => p.Validate());
                    break;

                case MetadataConstants.IsAvailableForMenu:
                    return;

                case MetadataConstants.DataRecordName:
                    // DataRecordName is required only for Stammdaten; any other Usage returns
                    // without a check.
                    if (Usage != Enumerations.DataEditUsageEnum.Stammdaten)
                        return;
                    ValidationHelper.NullValidation(MetadataConstants.DataRecordName, DataRecordName);
                    return;

                case MetadataConstants.DataStructureName:
                    // Usages other than Erfassung and StammdatenDataService fall through the inner
                    // switch with no check.
                    switch (Usage)
                    {
                        case Enumerations.DataEditUsageEnum.Erfassung:
                        case Enumerations.DataEditUsageEnum.StammdatenDataService:
                            ValidationHelper.NullValidation(MetadataConstants.DataStructureName, DataStructureName);
                            break;
                    }
                    return;

                case MetadataConstants.NavigationPartEditMode:
                    // A non-None mode with an empty NavigationPartName throws. The exception
                    // carries this property's name and value, but its message is formatted from
                    // Error_ValidationNullException with the NavigationPartName key.
                    if (NavigationPartEditMode != Enumerations.ListPartEditMode.None && string.IsNullOrEmpty(NavigationPartName))
                        throw new ValidationException(propertyName, NavigationPartEditMode, string.Format(Resources.Error_ValidationNullException, MetadataConstants.NavigationPartName));
                    break;

                case MetadataConstants.NavigationPartAutoSave:
                    // AutoSave true with an empty name throws the same way; AutoSave false never
                    // throws here.
                    if (NavigationPartAutoSave && string.IsNullOrEmpty(NavigationPartName))
                        throw new ValidationException(propertyName, NavigationPartAutoSave, string.Format(Resources.Error_ValidationNullException, MetadataConstants.NavigationPartName));
                    break;
            }
        }

        /// <summary>
        /// Adds Pages, FieldGroups and Fields to the list the base returns, so those collections
        /// are still validated when AppendToPackageId is set.
        /// </summary>
        public override List<string> GetPropertiesForAppending()
        {
            List<string> allowedPropertyNames = base.GetPropertiesForAppending();
            allowedPropertyNames.Add(MetadataConstants.Pages);
            allowedPropertyNames.Add(MetadataConstants.FieldGroups);
            allowedPropertyNames.Add(MetadataConstants.Fields);
            return allowedPropertyNames;
        }
        #endregion

        public override string ToString()
        {
            // For example, "DataEditPart: PartnerId=P1, PackageId=K1, Name=Order".
            return $"DataEditPart: PartnerId={PartnerId}, PackageId={PackageId}, Name={Name}";
        }
    }

    #endregion

    #region DataEditPartCollection

    /// <summary>
    /// Set of DataEditPart built on DataContainerSet; it is either created empty or attached to an
    /// existing element.
    /// </summary>
    [Serializable]
    public class DataEditParts : DataContainerSet<DataEditPart>
    {
        #region Konstruktoren

        public DataEditParts()
        {
        }

        public DataEditParts(IDataContainerElement element)
            : base(element)
        {
        }

        #endregion

        public override string ToString()
        {
            // Reports only the element count, for example "DataEditParts: Count=3".
            return $"DataEditParts: Count={Count}";
        }
    }

    #endregion

    #region DataEditPartField

    /// <summary>
    /// A field of an edit part. It adds dialog-local value settings, a sub-part reference and a
    /// stored per-field Country to DataPartField, and it checks the sub-part reference against the
    /// field's Type.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataEditPartField : DataPartField
    {
        /// <summary>
        /// Added to the caller's capacity in the sized constructor before SetDefaults seeds its
        /// values.
        /// </summary>
        private const int DefaultValuesCount = 1;

        #region Konstruktoren

        public DataEditPartField()
            : this(0, 0)
        {
        }

        public DataEditPartField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Only the sized path seeds defaults; the container constructor leaves the container's
            // values as they are.
            SetDefaults();
        }

        public DataEditPartField(IDataContainerElement container)
            : base(container)
        {
        }

        private void SetDefaults()
        {
            // New fields start enabled and included in the tab order.
            Fill(MetadataConstants.IsDisabled, false);
            Fill(MetadataConstants.IsTabStop, true);
        }
        #endregion

        #region properties

        /// <summary>
        /// True for a field that lives only in the dialog, not in the record; its value is kept in Value under CustomName.
        /// </summary>
        [MetadataProperty]
        public bool IsLocal
        {
            get { return GetValue<bool>("IsLocal"); }
            set { this["IsLocal"] = value; }
        }

        [MetadataProperty]
        public object Value
        {
            // Read and written as a raw object with no typed conversion, under a literal key
            // rather than a MetadataConstants entry, as IsLocal and CustomName also are.
            get { return this["Value"]; }
            set { this["Value"] = value; }
        }

        [MetadataProperty]
        public string CustomName
        {
            get { return GetValue<string>("CustomName"); }
            set { this["CustomName"] = value; }
        }

        [MetadataProperty]
        public string SubPartPartnerId
        {
            get { return GetValue<string>(MetadataConstants.SubPartPartnerId); }
            set { this[MetadataConstants.SubPartPartnerId] = value; }
        }

        [MetadataProperty]
        public string SubPartPackageId
        {
            get { return GetValue<string>(MetadataConstants.SubPartPackageId); }
            set { this[MetadataConstants.SubPartPackageId] = value; }
        }

        [MetadataProperty]
        public string SubPartName
        {
            get { return GetValue<string>(MetadataConstants.SubPartName); }
            set { this[MetadataConstants.SubPartName] = value; }
        }

        /// <summary>
        /// Empty unless SubPartName, SubPartPartnerId and SubPartPackageId are all non-empty;
        /// otherwise returns the key from Formatting.BuildMetadataSolutionKey, with the name first.
        /// </summary>
        public string SubPartFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(SubPartName)
                    && !string.IsNullOrEmpty(SubPartPartnerId)
                    && !string.IsNullOrEmpty(SubPartPackageId))
                {
                    return Formatting.BuildMetadataSolutionKey(SubPartName, SubPartPartnerId, SubPartPackageId);
                }
                else
                {
                    return "";
                }
            }
        }

        /// <summary>
        /// Child holding a MultiDataEditPart; GetChild gets no factory here.
        /// </summary>
        [MetadataProperty]
        public MultiDataEditPart SubPart
        {
            get { return GetChild<MultiDataEditPart>(MetadataConstants.SubPart); }
            set { SetChild(value, MetadataConstants.SubPart); }
        }

        /// <summary>
        /// Unlike the part-level overrides, this Country is stored: the setter writes the
        /// underlying enum from value.Value, and the getter reads it back and casts it to
        /// ComparableEnum. IsIndex is set on its attribute.
        /// </summary>
        [MetadataProperty(IsIndex = true, DefaultValue = Enumerations.Country.All)]
        public override ComparableEnum<Enumerations.Country> Country
        {
            get { return (ComparableEnum<Enumerations.Country>) GetValue<Enumerations.Country>(MetadataConstants.Country); }
            set { this[MetadataConstants.Country] = value.Value; }
        }
        #endregion

        #region Validierung

        /// <summary>
        /// Checks the sub-part names and NumberOfLines before base.Validate, the reverse of the
        /// part classes' order, so a throw here means the base rules never run.
        /// </summary>
        public override void Validate()
        {
            Validate(MetadataConstants.SubPartPartnerId);
            Validate(MetadataConstants.SubPartPackageId);
            Validate(MetadataConstants.SubPartName);
            Validate(MetadataConstants.NumberOfLines);

            base.Validate();
        }

        /// <summary>
        /// Starts from the base list, then adds results for the same four names that Validate()
        /// checks.
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> list = base.EvalValidate();

            EvalValidate(list, MetadataConstants.SubPartPartnerId);
            EvalValidate(list, MetadataConstants.SubPartPackageId);
            EvalValidate(list, MetadataConstants.SubPartName);
            EvalValidate(list, MetadataConstants.NumberOfLines);

            return list;
        }

        /// <summary>
        /// Has no AppendToPackageId filter, unlike the part classes; NumberOfLines has no case
        /// here, so only base.Validate(propertyName) applies to it.
        /// </summary>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case MetadataConstants.SubPartPartnerId:
                case MetadataConstants.SubPartPackageId:
                case MetadataConstants.SubPartName:
                    // A Child field checks the triple with ValidateReference, and every other Type
                    // uses ValidateForbiddenReference. The same three values are passed whichever
                    // of the three names arrived.
                    if (Type == Enumerations.UserInterfaceFieldType.Child)
                        ValidationHelper.ValidateReference(MetadataConstants.SubPartPartnerId, SubPartPartnerId,
                            MetadataConstants.SubPartPackageId, SubPartPackageId, MetadataConstants.SubPartName, SubPartName);
                    else
                        ValidationHelper.ValidateForbiddenReference(MetadataConstants.SubPartPartnerId, SubPartPartnerId,
                            MetadataConstants.SubPartPackageId, SubPartPackageId, MetadataConstants.SubPartName, SubPartName);
                    break;
            }
        }
        #endregion

        public override string ToString()
        {
            // Shows only the field name, for example "DataEditPartField: Name=Amount".
            return $"DataEditPartField: Name={Name}";
        }
    }

    #endregion

    #region DPDIDataEditPartFieldSet

    /// <summary>
    /// Set type that DataEditPart.Fields returns, built empty by the factory in that getter.
    /// </summary>
    [Serializable]
    public class DataEditPartFields : DataContainerSet<DataEditPartField>
    {
        #region Konstruktoren

        public DataEditPartFields()
        {
        }

        public DataEditPartFields(IDataContainerElement element)
            : base(element)
        {
        }

        #endregion

        public override string ToString()
        {
            return $"DataEditPartFields: Count={Count}";
        }
    }

    #endregion

    #region DataInfoPart

    /// <summary>
    /// Metadata for an info part: its fields and a picture field name on top of DataPart. Its
    /// validation is a subset of the edit part's, with no function set, navigation, pages or usage
    /// rules.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataInfoPart : DataPart
    {
        /// <summary>
        /// Matches the two values Initialize seeds, Type and Country.
        /// </summary>
        private const int DefaultValuesCount = 2;

        #region Konstruktoren

        public DataInfoPart()
            : this(0, 0)
        {
        }
        public DataInfoPart(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            Initialize();
        }

        public DataInfoPart(IDataContainerElement container)
            : base(container)
        {
            // Unlike DataEditPart's container constructor, this one seeds Country.All even when
            // wrapping an existing container; Type is not seeded on this path.
            Fill(MetadataConstants.Country, Enumerations.Country.All);
        }

        private void Initialize()
        {
            Fill(MetadataConstants.Type, Enumerations.PartType.DataInfo);
            Fill(MetadataConstants.Country, Enumerations.Country.All);
        }

        #endregion

        #region properties

        [MetadataProperty(DefaultValue = Enumerations.Country.All)]
        public override ComparableEnum<Enumerations.Country> Country
        {
            // The getter always returns All and the setter discards assignments, so the Country
            // value that the constructors seed is never read through this property.
            get { return (ComparableEnum<Enumerations.Country>) Enumerations.Country.All; }
            set { }
        }

        [MetadataProperty]
        public DataInfoPartFields Fields
        {
            // The factory supplies an empty DataInfoPartFields; each entry's Validate runs during
            // Validate(Fields).
            get { return GetChild(MetadataConstants.Fields, () => new DataInfoPartFields()); }
            set { SetChild(value, MetadataConstants.Fields); }
        }

        [MetadataProperty]
        public string PictureFieldName
        {
            // Has no case in Validate(string), so only base rules apply to it.
            get { return GetValue<string>(MetadataConstants.PictureFieldName); }
            set { this[MetadataConstants.PictureFieldName] = value; }
        }

        #endregion

        /// <summary>
        /// Runs the base checks first, then license names, the key ranges, FieldGroups and Fields;
        /// a throw from any step stops the rest.
        /// </summary>
        public override void Validate()
        {
            base.Validate();

            Validate(MetadataConstants.LicenseApplication);
            Validate(MetadataConstants.LicenseOptionFlags);
            Validate(MetadataConstants.PrimaryKey1);
            Validate(MetadataConstants.PrimaryKey2);
            Validate(MetadataConstants.PrimaryKey3);
            Validate(MetadataConstants.SageLicenseApplication);
            Validate(MetadataConstants.SageLicenseOptionFlags);
            Validate(MetadataConstants.FieldGroups);
            Validate(MetadataConstants.Fields);
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> list = base.EvalValidate();

            EvalValidate(list, MetadataConstants.LicenseApplication);
            EvalValidate(list, MetadataConstants.LicenseOptionFlags);
            EvalValidate(list, MetadataConstants.PrimaryKey1);
            EvalValidate(list, MetadataConstants.PrimaryKey2);
            EvalValidate(list, MetadataConstants.PrimaryKey3);
            EvalValidate(list, MetadataConstants.SageLicenseApplication);
            EvalValidate(list, MetadataConstants.SageLicenseOptionFlags);
            ExecuteEvalValidateForList(list, MetadataConstants.FieldGroups, FieldGroups);
            ExecuteEvalValidateForList(list, MetadataConstants.Fields, Fields);

            return list;
        }

        public override void Validate(string propertyName)
        {
            // Uses the same append filter as DataEditPart; the license names have no case below,
            // so only the base checks apply to them.
            if (!string.IsNullOrEmpty(AppendToPackageId) && !GetPropertiesForAppending().Contains(propertyName))
                return;

            base.Validate(propertyName);

            switch (propertyName)
            {
                case MetadataConstants.PrimaryKey1:
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey1, 0, 9);
                    return;

                case MetadataConstants.PrimaryKey2:
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey2, 0, 9);
                    return;

                case MetadataConstants.PrimaryKey3:
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey3, 0, 9);
                    return;

                case MetadataConstants.FieldGroups:
                    // The null check guards ForEach; each group validates in order, and the first
                    // throw stops the rest.
                    if (FieldGroups != null)
                        FieldGroups.ForEach(p => p.Validate());
                    break;

                case MetadataConstants.Fields:
                    if (Fields != null)
                        Fields.ForEach(p => p.Validate());
                    break;
            }
        }

        public override List<string> GetPropertiesForAppending()
        {
            // Adds only FieldGroups and Fields to the base list; Pages is not added here.
            List<string> allowedPropertyNames = base.GetPropertiesForAppending();
            allowedPropertyNames.Add(MetadataConstants.FieldGroups);
            allowedPropertyNames.Add(MetadataConstants.Fields);
            return allowedPropertyNames;
        }
        public override string ToString()
        {
            // For example, "DataInfoPart: PartnerId=P1, PackageId=K1, Name=Summary".
            return $"DataInfoPart: PartnerId={PartnerId}, PackageId={PackageId}, Name={Name}";
        }
    }

    #endregion

    #region DataInfoPartCollection

    [Serializable]
    public class DataInfoParts : DataContainerSet<DataInfoPart>
    {
        #region Konstruktoren

        public DataInfoParts()
        {
        }

        public DataInfoParts(IDataContainerElement element)
            : base(element)
        {
        }

        #endregion

        public override string ToString()
        {
            return $"DataInfoParts: Count={Count}";
        }

    }

    #endregion

    #region DataInfoPartField

    /// <summary>
    /// Field of an info part whose Type is fixed to Field. It seeds no defaults, and its sized
    /// constructor passes the capacity through unchanged.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class DataInfoPartField : DataPartField
    {
        #region Konstruktoren

        public DataInfoPartField()
            : this(0, 0)
        {
        }
        public DataInfoPartField(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        public DataInfoPartField(IDataContainerElement container)
            : base(container)
        {
        }
        #endregion

        #region properties

        /// <summary>
        /// Dahinter verbirgt sich immer ein Textfeld.
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.UserInterfaceFieldType.Field)]
        public override Enumerations.UserInterfaceFieldType Type
        {
            // Ignores stored data and always reports Field, and the empty setter discards
            // assignments, so Type checks inherited from DataPartField always see Field.
            get { return Enumerations.UserInterfaceFieldType.Field; }
            set { }
        }

        #endregion

        #region Validierung

        public override void Validate()
        {
            // Checks NumberOfLines before base.Validate, matching DataEditPartField's order.
            Validate(MetadataConstants.NumberOfLines);

            base.Validate();
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            SortedList<string, ValidationException> list = base.EvalValidate();

            // Starts from the base list and adds the NumberOfLines result.
            EvalValidate(list, MetadataConstants.NumberOfLines);

            return list;
        }

        #endregion

        public override string ToString()
        {
            return $"DataInfoPartField: Name={Name}";
        }
    }

    #endregion

    #region DPDIDataInfoPartFieldSet

    /// <summary>
    /// Set type that DataInfoPart.Fields returns, built empty by the factory in that getter.
    /// </summary>
    [Serializable]
    public class DataInfoPartFields : DataContainerSet<DataInfoPartField>
    {
        #region Konstruktoren

        public DataInfoPartFields()
        {
        }

        public DataInfoPartFields(IDataContainerElement element)
            : base(element)
        {
        }

        #endregion

        public override string ToString()
        {
            return $"DataInfoPartFields: Count={Count}";
        }

    }

    #endregion

    #region DataPartFieldCollection
    
    /// <summary>
    /// Set of the base DataPartField type, created empty or attached to an existing element.
    /// </summary>
    [Serializable]
    public class DataPartFields : DataContainerSet<DataPartField>
    {
        #region Konstruktoren

        public DataPartFields()
        {
        }

        public DataPartFields(IDataContainerElement element)
            : base(element)
        {
        }

        #endregion

        public override string ToString()
        {
            // Reports only the element count, for example "DataPartFields: Count=5".
            return $"DataPartFields: Count={Count}";
        }

    }

    #endregion
}

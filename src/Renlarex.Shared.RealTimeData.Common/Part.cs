/*
 * Holds the common data of a dashboard part (key, titles, type, group, target-product flags,
 * sizes, refresh settings, permissions and child objects) in a keyed store inherited from
 * LicensedElement. Each property reads or writes one string key, so the keys in Initialize, the
 * properties and the validation switch must match. The capacity constructor registers Name,
 * PartnerId and PackageId as key elements and fills 11 defaults, while the container constructor
 * only registers the key. Validate throws at the first failing property and EvalValidate collects
 * failures; both dispatch per name to the virtual Validate(string), which subclasses such as
 * BrowserPart extend. Static helpers list the license-bound part types and their resource names.
 */
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Properties;
using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common {
    /// <summary>
    /// The NET model class for a PART.
    /// </summary>
    [Serializable]
    [SDataResource("Part", "Parts", Label = "Elemente", CanGet = true, CanPost = false, CanPut = false, CanDelete = false)]
    [MetadataType]
    public class Part : LicensedElement {
        
        #region Class fields

        /// <summary>
        /// Matches the 11 Fill calls in Initialize and is added to the caller's capacity;
        /// subclasses add their own count on top, such as BrowserPart with 5.
        /// </summary>
        private const int DefaultValuesCount = 11;

        /// <summary>
        /// Name, PartnerId and PackageId together form the part's key; the constructors pass them
        /// to SetKeyElements and Initialize(Part) copies exactly these.
        /// </summary>
        private static readonly string[] _keyElements = { "Name", "PartnerId", "PackageId" };

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="Part"/> class.
        /// </summary>
        public Part() : this(0, 0) { }

        /// <summary>
        /// Initializes a new instance of the <see cref="Part"/> class.
        /// </summary>
        /// <param name="capacity">The capacity.</param>
        /// <param name="childrenCapacity">The children capacity.</param>
        public Part(int capacity, int childrenCapacity) : base(
            capacity + Part.DefaultValuesCount,
            childrenCapacity)
        {
            // Runs after LicensedElement's constructor, so the keyed store already exists when
            // defaults are filled. A subclass's own Initialize runs only after this one returns.
            this.Initialize();
        }

        public Part(Renlarex.Core.Data.IDataContainerElement container)
            : base(container)
        {
            // Wrapping an existing container registers the key elements but fills no defaults, so
            // unset values come back through GetValue.
            this.SetKeyElements(Part._keyElements);
        }

        #endregion

        #region Class methods

        /// <summary>
        /// Gives a configuration built from a shown part (024 PartControlBase.BuildConfig) that part's
        /// key and configuration id, so it stands for the same part.
        /// </summary>
        public void Initialize(Part source)
        {
            // Copies the three key values one by one through the indexer, so Name's setter and its
            // OnKeyChanged call are bypassed here.
            foreach (var name in Part._keyElements)
                this[name] = source[name];
            // ConfigurationId is copied as well, so both key and configuration match the source;
            // no other values are taken.
            this.ConfigurationId = source.ConfigurationId;
        }

        private void Initialize()
        {
            // Registered before any Fill, as in the container constructor, so every construction
            // path knows the key.
            this.SetKeyElements(Part._keyElements);
            // List is the base default; BrowserPart later fills Browser for the same key.
            this.Fill("Type", Enumerations.PartType.List);
            this.Fill("Height", 300);
            this.Fill("MinimumHeight", 120);
            this.Fill("Refresh", (short)0);
            this.Fill("UseForRewe", false);
            this.Fill("UseForWawi", false);
            this.Fill("UseForMobile", false);
            this.Fill("UseForWebClient", false);
            // The default Country is All, which passes the Country check because only None is
            // rejected there.
            this.Fill("Country", Enumerations.Country.All);
            this.Fill("LicenseOptionFlags", 0);
            this.Fill("SageLicenseOptionFlags", 0);
        }

        #endregion

        #region Properties

        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="Name")]
        [MetadataProperty]
        public string Name {
            get { return this.GetValue<string>("Name"); }
            set {
                this["Name"] = value;
                // Name is one of the key elements, so the key-change notification follows the
                // write; Title and the other non-key setters skip it.
                this.OnKeyChanged();
            }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="Titel", IsLocalized = true)]
        [MetadataProperty(IsLocalizable = true, IsIndex = true)]
        public string Title {
            get { return this.GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, Label ="Beschreibung", IsLocalized = true)]
        [MetadataProperty(IsLocalizable = true, IsIndex = true)]
        public string Description {
            get { return this.GetValue<string>("Description"); }
            set { this["Description"] = value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="Typ")]
        [MetadataProperty(IsIndex = true)]
        public ComparableEnum<Enumerations.PartType> Type {
            // The getter converts the stored PartType to ComparableEnum, and the setter stores
            // only the raw value.Value, so the key always holds the plain enum.
            get { return (ComparableEnum<Enumerations.PartType>)this.GetValue<Enumerations.PartType>("Type"); }
            set { this["Type"] = value.Value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="Name der Gruppe")]
        [MetadataProperty(IsIndex = true)]
        public string GroupName {
            get { return this.GetValue<string>("GroupName"); }
            set { this["GroupName"] = value; }
        }
        public Group Group
        {
            // Group, Layout and Drilldown are read with no factory, unlike RefreshNotifications
            // and NamedParameters, which pass one that builds an empty instance.
            get { return this.GetChild<Group>("Group"); }
            set { this.SetChild(value, "Group"); }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="im Control-Center verfügbar?")]
        [MetadataProperty(IsIndex = true)]
        public bool IsAvailableForControlCenter {
            get { return this.GetValue<bool>("IsAvailableForControlCenter"); }
            set { this["IsAvailableForControlCenter"] = value; }
        }
        [MetadataProperty(IsLocalizable = true)]
        public string ChildTitleExtension {
            get { return this.GetValue<string>("ChildTitleExtension"); }
            set { this["ChildTitleExtension"] = value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="für Rewe?")]
        [MetadataProperty(IsIndex = true)]
        public bool UseForRewe {
            get { return this.GetValue<bool>("UseForRewe"); }
            set { this["UseForRewe"] = value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="für Wawi?")]
        [MetadataProperty(IsIndex = true)]
        public bool UseForWawi {
            get { return this.GetValue<bool>("UseForWawi"); }
            set { this["UseForWawi"] = value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="für WebClient?")]
        [MetadataProperty(DefaultValue = false, IsIndex = true)]
        public bool UseForWebClient {
            get { return this.GetValue<bool>("UseForWebClient"); }
            set { this["UseForWebClient"] = value; }
        }
        [MetadataProperty(DefaultValue = false)]
        public bool UseForCloud {
            get { return this.GetValue<bool>("UseForCloud"); }
            set { this["UseForCloud"] = value; }
        }
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label ="für Mobile?")]
        [MetadataProperty(IsIndex = true)]
        public bool UseForMobile {
            get { return this.GetValue<bool>("UseForMobile"); }
            set { this["UseForMobile"] = value; }
        }
        [MetadataProperty]
        public short Refresh {
            get { return this.GetValue<short>("Refresh"); }
            set { this["Refresh"] = value; }
        }
        [MetadataProperty]
        public RefreshNotifications RefreshNotifications {
            // Supplies a factory for a new RefreshNotifications, so the validation code still
            // checks for null.
            get { return this.GetChild<RefreshNotifications>("RefreshNotifications", () => new RefreshNotifications()); }
            set { this.SetChild(value, "RefreshNotifications"); }
        }
        [MetadataProperty]
        public int Height {
            // Part fills 300 for Height and 120 for MinimumHeight but checks neither range;
            // BrowserPart's Validate(string) does.
            get { return this.GetValue<int>("Height"); }
            set { this["Height"] = value; }
        }
        [MetadataProperty]
        public int MinimumHeight {
            get { return this.GetValue<int>("MinimumHeight"); }
            set { this["MinimumHeight"] = value; }
        }
        [MetadataProperty]
        public int Width {
            get { return this.GetValue<int>("Width"); }
            set { this["Width"] = value; }
        }
        [MetadataProperty]
        public int MinimumWidth {
            get { return this.GetValue<int>("MinimumWidth"); }
            set { this["MinimumWidth"] = value; }
        }
        [MetadataProperty]
        public int DisplayDataOnKey {
            get { return this.GetValue<int>("DisplayDataOnKey"); }
            set { this["DisplayDataOnKey"] = value; }
        }
        [MetadataProperty(IsLocalizable = true)]
        public string DataReplacementMessage {
            get { return this.GetValue<string>("DataReplacementMessage"); }
            set { this["DataReplacementMessage"] = value; }
        }
        /// <summary>
        /// The permission flags have no MetadataProperty attribute, get no default and are not
        /// validated.
        /// </summary>
        public bool HasReadPermission
        {
            get { return this.GetValue<bool>("HasReadPermission"); }
            set { this["HasReadPermission"] = value; }
        }
        public bool HasUpdatePermission
        {
            get { return this.GetValue<bool>("HasUpdatePermission"); }
            set { this["HasUpdatePermission"] = value; }
        }
        public bool HasCreatePermission
        {
            get { return this.GetValue<bool>("HasCreatePermission"); }
            set { this["HasCreatePermission"] = value; }
        }
        public bool HasDeletePermission
        {
            get { return this.GetValue<bool>("HasDeletePermission"); }
            set { this["HasDeletePermission"] = value; }
        }
        public string ConfigurationId
        {
            get { return this.GetValue<string>("ConfigurationId"); }
            set { this["ConfigurationId"] = value; }
        }
        public PartLayout Layout
        {
            get { return this.GetChild<PartLayout>("Layout"); }
            set { this.SetChild(value, "Layout"); }
        }
        public string ApplicationId
        {
            get { return this.GetValue<string>("ApplicationId"); }
            set { this["ApplicationId"] = value; }
        }
        public bool CanUserEditRefresh
        {
            get { return this.GetValue<bool>("CanUserEditRefresh"); }
            set { this["CanUserEditRefresh"] = value; }
        }
        public bool CanUserEditSqlTop
        {
            get { return this.GetValue<bool>("CanUserEditSqlTop"); }
            set { this["CanUserEditSqlTop"] = value; }
        }
        public bool NeedsSingleRefresh
        {
            get { return this.GetValue<bool>("NeedsSingleRefresh"); }
            set { this["NeedsSingleRefresh"] = value; }
        }
        /// <summary>
        /// Set when the part must not be refreshed; 024 copies it from a changed part onto the shown one.
        /// </summary>
        public bool NoRefresh
        {
            get { return this.GetValue<bool>("NoRefresh"); }
            set { this["NoRefresh"] = value; }
        }
        public DrilldownParameter Drilldown
        {
            get { return this.GetChild<DrilldownParameter>("Drilldown"); }
            set { this.SetChild(value, "Drilldown"); }
        }
        public NamedParameters NamedParameters
        {
            get { return this.GetChild<NamedParameters>("NamedParameters", () => new NamedParameters()); }
            set { this.SetChild(value, "NamedParameters"); }
        }

        /// <summary>
        /// Unlike the other properties, HasChanges and MetadataTitle are plain auto-properties and
        /// are not stored under a key in the element's data.
        /// </summary>
        public bool HasChanges { get; set; }

        public string MetadataTitle { get; set; }

        public string ConfigString
        {
            get { return this.GetValue<string>("ConfigString"); }
            set { this["ConfigString"] = value; }
        }

        #endregion

        #region IValidatable implementation

        public override void Validate()
        {
            // Each name goes through the virtual Validate(string), so a subclass override sees
            // these calls too, and the first failure throws and stops the rest. PartnerId,
            // PackageId and the two Modification names have no case in this class's switch, so
            // only the base Validate(string) handles them.
            this.Validate("PartnerId");
            this.Validate("PackageId");
            this.Validate("Name");
            this.Validate("Title");
            this.Validate("Type");
            this.Validate("GroupName");
            this.Validate("RefreshNotifications");
            this.Validate("IsAvailableForControlCenter");
            this.Validate("Country");
            this.Validate("DisplayDataOnKey");
            this.Validate("DataReplacementMessage");
            this.Validate("ModificationAssemblyName");
            this.Validate("ModificationClassName");
            
            // The base whole-object check runs last here, after the per-property checks, while
            // Validate(string) runs its base check first.
            base.Validate();
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Starts from the base collection, then adds the per-property results for the same
            // names as Validate except RefreshNotifications, which is handled separately below.
            SortedList<string, ValidationException> collectedExceptions = base.EvalValidate();
            this.EvalValidate(collectedExceptions, "PartnerId");
            this.EvalValidate(collectedExceptions, "PackageId");
            this.EvalValidate(collectedExceptions, "Name");
            this.EvalValidate(collectedExceptions, "Title");
            this.EvalValidate(collectedExceptions, "Type");
            this.EvalValidate(collectedExceptions, "GroupName");
            this.EvalValidate(collectedExceptions, "IsAvailableForControlCenter");
            this.EvalValidate(collectedExceptions, "Country");
            this.EvalValidate(collectedExceptions, "DisplayDataOnKey");
            this.EvalValidate(collectedExceptions, "DataReplacementMessage");
            this.EvalValidate(collectedExceptions, "ModificationAssemblyName");
            this.EvalValidate(collectedExceptions, "ModificationClassName");
            // The notification list goes through the list helper rather than by name, unlike
            // Validate, which calls p.Validate() on each entry and stops at the first throw.
            this.ExecuteEvalValidateForList(collectedExceptions, "RefreshNotifications", this.RefreshNotifications);
            return collectedExceptions;
        }

        public override void Validate(string propertyName)
        {
            // The base check runs before this class's rules for every name, including names with
            // no case here.
            base.Validate(propertyName);
            switch (propertyName) {
                case "Name":
                    // The true argument is passed for both Name and GroupName.
                    ValidationHelper.ValidateName("Name", this.Name, true);
                    break;
                case "Title":
                    // Title must not be null, and its length is limited to
                    // MetadataConstants.MaxTitleLength.
                    ValidationHelper.NullValidation("Title", this.Title);
                    ValidationHelper.StringLengthValidation("Title", this.Title, MetadataConstants.MaxTitleLength);
                    break;
                case "Type":
                    // Undefined counts as missing and is reported as a null-value error rather
                    // than as a range error.
                    if (this.Type == Shared.RealTimeData.Common.Enumerations.PartType.Undefined)
                        throw new ValidationNullException("Type");
                    break;
                case "GroupName":
                    ValidationHelper.ValidateName("GroupName", this.GroupName, true);
                    break;
                case "RefreshNotifications":
                    // Each notification validates itself, and the first one that throws ends the
                    // loop.
                    if (this.RefreshNotifications != null) {
                        this.RefreshNotifications.ForEach(delegate(RefreshNotification p) {
                            p.Validate();
                        });
                    }
                    break;
                case "IsAvailableForControlCenter":
                    // The flag is rejected only together with the MasterDetail, Pivot or
                    // DataSearch types; any other type may set it. BrowserPart fills it false, so
                    // a new browser part passes.
                    if (this.IsAvailableForControlCenter && (
                        this.Type == Shared.RealTimeData.Common.Enumerations.PartType.MasterDetail ||
                        this.Type == Shared.RealTimeData.Common.Enumerations.PartType.Pivot ||
                        this.Type == Shared.RealTimeData.Common.Enumerations.PartType.DataSearch)) {
                        throw new ValidationException("IsAvailableForControlCenter", this.IsAvailableForControlCenter,
                            string.Format(Resources.Error_IsAvailableForControlCenter, "IsAvailableForControlCenter"));
                    }
                    break;
                case "Country":
                    // Country None is treated as missing; the default All passes.
                    if (this.Country == Shared.RealTimeData.Common.Enumerations.Country.None)
                        throw new ValidationNullException("Country");
                    break;
                case "DisplayDataOnKey":
                    // ValidateNegativeValue runs first, then ValidateRange with 0 and 9, the range
                    // used for the DisplayDataOnKey setting.
                    ValidationHelper.ValidateNegativeValue("DisplayDataOnKey", this.DisplayDataOnKey);
                    ValidationHelper.ValidateRange("DisplayDataOnKey", this.DisplayDataOnKey, 0, 9);
                    break;
                case "DataReplacementMessage":
                    // The message depends on DisplayDataOnKey. For example, DisplayDataOnKey 3
                    // with a null message fails here, and DisplayDataOnKey 0 with the message "x"
                    // fails in the next check.
                    if (this.DisplayDataOnKey > 0) {
                        ValidationHelper.NullValidation("DataReplacementMessage", this.DataReplacementMessage);
                    }
                    // With DisplayDataOnKey 0, both null and the empty string are accepted,
                    // because only non-empty text throws.
                    if (this.DisplayDataOnKey == 0 && !string.IsNullOrEmpty(this.DataReplacementMessage)) {
                        throw new ValidationException("DataReplacementMessage", this.DataReplacementMessage,
                            Shared.RealTimeData.Common.Properties.Resources.Error_ValueHasToBeEmptyFormat(propertyName));
                    }
                    // The length limit of 255 applies whatever DisplayDataOnKey is.
                    ValidationHelper.StringLengthValidation("DataReplacementMessage", this.DataReplacementMessage, 255);
                    break;
            }
        }

        #endregion

        public override List<string> GetPropertiesForAppending()
        {
            // Name and GroupName are added after the base entries.
            List<string> properties = base.GetPropertiesForAppending();
            properties.Add("Name");
            properties.Add("GroupName");
            return properties;
        }

        /// <summary>
        /// Index of the consumed license resource in list 'E_RESOURCE'.
        /// Index = 0:  = Resource None.
        /// </summary>
        /// <returns></returns>
        public virtual int GetResourceConsumptionIndex()
        {
            // Part itself returns 0, the None resource; the method is virtual so that a subclass
            // can return another index.
            return 0;
        }

        /// <summary>
        /// Returns the list of part types which are license bound.
        /// </summary>
        /// <returns></returns>
        public static List<Enumerations.PartType> GetLicenseBoundPartTypes()
        {
            // Builds a new list on each call, so a caller may change it without affecting later
            // calls; eight types are listed.
            return new List<Enumerations.PartType> {
                Enumerations.PartType.List,
                Enumerations.PartType.Chart,
                Enumerations.PartType.Browser,
                Enumerations.PartType.Link,
                Enumerations.PartType.DataEdit,
                Enumerations.PartType.DataInfo,
                Enumerations.PartType.MultiDataEdit,
                Enumerations.PartType.Pivot
            };
        }

        /// <summary>
        /// Returns the list of part resource names which are license bound.
        /// </summary>
        /// <returns></returns>
        public static List<string> GetLicenseBoundPartResourceNames() {
            var partTypes = GetLicenseBoundPartTypes();
            // Each enum value is turned into text and suffixed with Part, so Browser gives
            // BrowserPart, which is also the name of the browser class.
            return partTypes.Select(partType => partType + "Part").ToList();
        }

        public override string ToString()
        {
            // Type is formatted through ComparableEnum's own string conversion.
            return string.Format("Part: Name={0}, Type={1}, KeyValue={2}",
                this.Name, this.Type, this.KeyValue);
        }

    }
}

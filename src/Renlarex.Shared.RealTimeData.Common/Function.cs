/*
 * Describes one configurable function entry as a LicensedElement whose values live under string
 * keys. Every property reads through GetValue or GetChild and writes through the indexer or
 * SetChild, and Name is the only key element. The parameterless and capacity constructors fill
 * defaults through Initialize, while the container constructor only registers the key.
 * NeedsSelection and ComputeParameterProperties both branch on the type of the child FunctionCall.
 * GetNamedParametersForFunctionCall passes the slot numbers from ComputeParameterProperties to
 * AddFunctionParameter to turn the six FunctionCallParameter strings into named parameters.
 * Validate, EvalValidate and Validate(string) check one shared set of property names, with rules
 * that depend on Type.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Collections;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Utilities;


namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Apart from FunctionSetKeyValue, which is a plain auto-property, every property reads and
    /// writes through the keyed store of the base element. A new property therefore needs its own
    /// key string, plus a Fill call in Initialize if it must start with a value.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class Function : LicensedElement
    {
        /* ========================================================================= */
        #region Constructors

        #region Function ()

        public Function()
        {
            // Applies the key registration and the starting values listed in Initialize, such as
            // OrderPosition 0 and Type Regular.
            Initialize();
        }

        #endregion
        #region Function (int capacity, int childrenCapacity)

        /// <summary>
        /// Passes both sizes straight to the base constructor, then applies the same key
        /// registration and defaults as the parameterless constructor.
        /// </summary>
        public Function(
            int capacity,
            int childrenCapacity)
            : base(
            capacity,
            childrenCapacity)
        {
            Initialize();
        }

        #endregion

        #region Function (IDataContainerElement container)

        /// <summary>
        /// Registers Name as the key but skips Initialize, so none of the Fill defaults are applied
        /// on this path.
        /// </summary>
        public Function(
            IDataContainerElement container)
            : base(container)
        {
            SetKeyElements(_keyElements);
        }

        #endregion

        /// <summary>
        /// A single shared key list with one entry, which is why the Name setter calls OnKeyChanged
        /// and no other setter does.
        /// </summary>
        private static readonly string[] _keyElements = new string[]{
            "Name"
         };

        /// <summary>
        /// Registers the key before filling values. OrderPosition is filled as an Int16 so the
        /// stored value has the type its Int16 getter asks for, while ButtonPosition and both
        /// license flag fields are filled as int.
        /// </summary>
        private void Initialize()
        {
            SetKeyElements(_keyElements);

            Fill("OrderPosition", (Int16)0);
            // Parent starts as an empty string, so IsChildElement is false until a parent name is
            // assigned.
            Fill("Parent", string.Empty);
            Fill("QualifiedName", string.Empty);
            Fill("ButtonPosition", 0);
            Fill("BeginGroup", false);
            // Type starts as Regular, so by default the three FunctionCall id checks in
            // Validate(string) pass through NullValidation.
            Fill("Type", Enumerations.FunctionBehavior.Regular);
            Fill("IsMultiselectSupported", false);

            Fill("FunctionByChartSeries", false);
            Fill("UseForRewe", false);
            Fill("UseForWawi", false);
            Fill("UseForMobile", false);
            Fill("UseForWebClient", false);

            // Country starts as All; Validate(string) rejects only Country None, so a fresh
            // instance passes that check.
            Fill("Country", Enumerations.Country.All);

            Fill("LicenseOptionFlags", 0);
            Fill("SageLicenseOptionFlags", 0);

            Fill("IsActiveInNewLines", false);
            Fill("IsInvisibleInEditDialog", false);
        }
        #endregion
        /* ========================================================================= */
        #region Public Properties

        #region General Funktion

        #region public Name {get;set;}

        [MetadataProperty(IsIndex = true)]
        public string Name
        {
            // Read from the keyed store like every other property; it is the single key element
            // and is also flagged as the metadata index.
            get { return GetValue<string>("Name"); }
            set
            {
                // The value is stored before OnKeyChanged runs, so anything reacting to the key
                // change sees the new name.
                this["Name"] = value;
                OnKeyChanged();
            }
        }

        #endregion
        #region public QualifiedName {get;set;}

        /// <summary>
        /// for Runtime only
        /// </summary>
        public string QualifiedName
        {
            // Unlike its neighbours, this property carries no MetadataProperty attribute;
            // Initialize fills it with an empty string.
            get { return GetValue<string>("QualifiedName"); }
            set { this["QualifiedName"] = value; }
        }

        #endregion
        #region public OrderPosition {get;set;}

        /// <summary>
        /// Validate(string) passes this value to ValidateNegativeValue.
        /// </summary>
        [MetadataProperty(DefaultValue = 0)]
        public Int16 OrderPosition
        {
            get { return GetValue<Int16>("OrderPosition"); }
            set { this["OrderPosition"] = value; }
        }

        #endregion
        #region public ActiveDefinedByField {get;set;}

        /// <summary>
        /// Has no Fill call in Initialize and no case in Validate(string).
        /// </summary>
        [MetadataProperty]
        public string ActiveDefinedByField
        {
            get { return GetValue<string>("ActiveDefinedByField"); }
            set { this["ActiveDefinedByField"] = value; }
        }

        #endregion
        #region public ActiveDefinedByFieldTooltipp {get;set;}

        [MetadataProperty(IsLocalizable = true)]
        public string ActiveDefinedByFieldTooltipp
        {
            get { return GetValue<string>("ActiveDefinedByFieldTooltipp"); }
            set { this["ActiveDefinedByFieldTooltipp"] = value; }
        }

        #endregion
        #region public NeedsExplicitActivation {get;set;}

        /// <summary>
        /// Validate(string) has an empty case for this name, so listing it in Validate and
        /// EvalValidate adds nothing beyond the base check.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool NeedsExplicitActivation
        {
            get { return GetValue<bool>("NeedsExplicitActivation"); }
            set { this["NeedsExplicitActivation"] = value; }
        }

        #endregion
        #region public ActivationDefinedByFunction {get;set;}

        /// <summary>
        /// A value starting with "$Parent" makes NeedsSelection return false before the call type
        /// is looked at; no other prefix is examined in this class.
        /// </summary>
        [MetadataProperty]
        public string ActivationDefinedByFunction
        {
            get { return GetValue<string>("ActivationDefinedByFunction"); }
            set { this["ActivationDefinedByFunction"] = value; }
        }

        #endregion
        #region public Parent {get;set;}

        /// <summary>
        /// Holds a name string. IsChildElement is true whenever it is non-empty, and
        /// Validate(string) caps it at 50 characters.
        /// </summary>
        [MetadataProperty]
        public string Parent
        {
            get { return GetValue<string>("Parent"); }
            set { this["Parent"] = value; }
        }

        #endregion
        #region public DoAppendTo {get;set;}

        /// <summary>
        /// Stored and read only; no logic in this class uses it.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool DoAppendTo
        {
            get { return GetValue<bool>("DoAppendTo"); }
            set { this["DoAppendTo"] = value; }
        }

        #endregion
        #region public Title {get;set;}

        /// <summary>
        /// Title and TitleShort both go through NullValidation. Title is capped by
        /// MetadataConstants.MaxTitleLength and TitleShort by a literal 70.
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        public string Title
        {
            get { return GetValue<string>("Title"); }
            set { this["Title"] = value; }
        }

        #endregion
        #region public TitleShort {get;set;}

        [MetadataProperty(IsLocalizable = true)]
        public string TitleShort
        {
            get { return GetValue<string>("TitleShort"); }
            set { this["TitleShort"] = value; }
        }

        #endregion
        #region public FunctionShortcut {get;set;}

        /// <summary>
        /// Validate(string) passes this value to ValidateEnum along with the FunctionShortcut enum
        /// type.
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.FunctionShortcut.None)]
        public Enumerations.FunctionShortcut FunctionShortcut
        {
            get { return GetValue<Enumerations.FunctionShortcut>("FunctionShortcut"); }
            set { this["FunctionShortcut"] = value; }
        }

        #endregion
        #region public ButtonPosition {get;set;}

        /// <summary>
        /// Filled as int 0 in Initialize; Validate(string) passes it to ValidateNegativeValue.
        /// </summary>
        [MetadataProperty(DefaultValue = 0)]
        public int ButtonPosition
        {
            get { return GetValue<int>("ButtonPosition"); }
            set { this["ButtonPosition"] = value; }
        }

        #endregion
        #region public Icon {get;set;}

        /// <summary>
        /// Limited by MetadataConstants.MaxIconLength and also passed to ValidateFilenameChars.
        /// </summary>
        [MetadataProperty]
        public string Icon
        {
            get { return GetValue<string>("Icon"); }
            set { this["Icon"] = value; }
        }

        #endregion
        #region public BeginGroup {get;set;}

        [MetadataProperty(DefaultValue = false)]
        public bool BeginGroup
        {
            get { return GetValue<bool>("BeginGroup"); }
            set { this["BeginGroup"] = value; }
        }

        #endregion
        #region public IsPrimaryButton {get;set;}

        /// <summary>
        /// Has a false metadata default but no Fill call in Initialize.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool IsPrimaryButton
        {
            get { return GetValue<bool>("IsPrimaryButton"); }
            set { this["IsPrimaryButton"] = value; }
        }

        #endregion
        #region public Type {get;set;}

        /// <summary>
        /// Selects the validation rules. Regular and Default apply NullValidation to the three
        /// FunctionCall id strings. Dynamic applies NullValidation to the two DynamicMenu names and
        /// NotNullValidation to FunctionCallId and to the six parameters.
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.FunctionBehavior.Regular)]
        public Enumerations.FunctionBehavior Type
        {
            get { return GetValue<Enumerations.FunctionBehavior>("Type"); }
            set { this["Type"] = value; }
        }

        #endregion
        #region public DynamicMenuAssemblyName {get;set;}

        /// <summary>
        /// Checked only when Type is Dynamic, through NullValidation in Validate(string);
        /// DynamicMenuClassName follows the same rule.
        /// </summary>
        [MetadataProperty]
        public string DynamicMenuAssemblyName
        {
            get { return GetValue<string>("DynamicMenuAssemblyName"); }
            set { this["DynamicMenuAssemblyName"] = value; }
        }

        #endregion
        #region public DynamicMenuClassName {get;set;}

        [MetadataProperty]
        public string DynamicMenuClassName
        {
            get { return GetValue<string>("DynamicMenuClassName"); }
            set { this["DynamicMenuClassName"] = value; }
        }

        #endregion
        #region public DynamicMenuParameters {get;set;}

        /// <summary>
        /// Appears in neither Validate name list and has no case in Validate(string).
        /// </summary>
        [MetadataProperty]
        public string DynamicMenuParameters
        {
            get { return GetValue<string>("DynamicMenuParameters"); }
            set { this["DynamicMenuParameters"] = value; }
        }

        #endregion
        #region public IsMultiselectSupported {get;set;}

        /// <summary>
        /// Filled as false in Initialize; stored and read only in this class.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool IsMultiselectSupported
        {
            get { return GetValue<bool>("IsMultiselectSupported"); }
            set { this["IsMultiselectSupported"] = value; }
        }

        #endregion
        #region public IsActiveInNewLines {get;set;}

        [MetadataProperty(DefaultValue = false)]
        public bool IsActiveInNewLines
        {
            get { return GetValue<bool>("IsActiveInNewLines"); }
            set { this["IsActiveInNewLines"] = value; }
        }

        #endregion
        #region public IsInvisibleInEditDialog {get;set;}

        [MetadataProperty(DefaultValue = false)]
        public bool IsInvisibleInEditDialog
        {
            get { return GetValue<bool>("IsInvisibleInEditDialog"); }
            set { this["IsInvisibleInEditDialog"] = value; }
        }

        #endregion

        #region public FunctionByChartSeries {get;set;}

        /// <summary>
        /// Filled as false in Initialize; no logic in this class reads it.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool FunctionByChartSeries
        {
            get { return GetValue<bool>("FunctionByChartSeries"); }
            set { this["FunctionByChartSeries"] = value; }
        }

        #endregion

        #endregion
        #region FunktionsCall

        #region public FunctionCallPartnerId {get;set;}

        /// <summary>
        /// Capped at 10 characters for every Type; for Regular and Default it also goes through
        /// NullValidation first.
        /// </summary>
        [MetadataProperty]
        public string FunctionCallPartnerId
        {
            get { return GetValue<string>("FunctionCallPartnerId"); }
            set { this["FunctionCallPartnerId"] = value; }
        }

        #endregion
        #region public FunctionCallPackageId {get;set;}

        /// <summary>
        /// Same pattern as the partner id, with a cap of 20 characters.
        /// </summary>
        [MetadataProperty]
        public string FunctionCallPackageId
        {
            get { return GetValue<string>("FunctionCallPackageId"); }
            set { this["FunctionCallPackageId"] = value; }
        }

        #endregion
        #region public FunctionCallId {get;set;}

        /// <summary>
        /// Capped at MetadataConstants.MaxFunctionCallIdLength. Regular and Default add
        /// NullValidation before the cap, and Dynamic adds NotNullValidation after it.
        /// </summary>
        [MetadataProperty]
        public string FunctionCallId
        {
            get { return GetValue<string>("FunctionCallId"); }
            set { this["FunctionCallId"] = value; }
        }

        #endregion
        #region public FunctionCall {get;set;}

        /// <summary>
        /// The getter passes no factory to GetChild, unlike ShowPartParameters and ExecuteMacro.
        /// NeedsSelection and ComputeParameterProperties test it for null and treat a missing call
        /// as having nothing to select or pass.
        /// </summary>
        [MetadataProperty]
        public FunctionCall FunctionCall
        {
            get { return GetChild<FunctionCall>("FunctionCall"); }
            set { SetChild<FunctionCall>(value, "FunctionCall"); }
        }

        #endregion
        #region public FunctionCallParameter1 {get;set;}

        /// <summary>
        /// The six parameter strings are read by number in AddFunctionParameter. NeedsSelection
        /// also scans them for the "$[KeyField(" and "$[FieldValue(" markers.
        /// </summary>
        [MetadataProperty]
        public string FunctionCallParameter1
        {
            get { return GetValue<string>("FunctionCallParameter1"); }
            set { this["FunctionCallParameter1"] = value; }
        }

        #endregion
        #region public FunctionCallParameter2 {get;set;}

        [MetadataProperty]
        public string FunctionCallParameter2
        {
            get { return GetValue<string>("FunctionCallParameter2"); }
            set { this["FunctionCallParameter2"] = value; }
        }

        #endregion
        #region public FunctionCallParameter3 {get;set;}

        [MetadataProperty]
        public string FunctionCallParameter3
        {
            get { return GetValue<string>("FunctionCallParameter3"); }
            set { this["FunctionCallParameter3"] = value; }
        }

        #endregion
        #region public FunctionCallParameter4 {get;set;}

        [MetadataProperty]
        public string FunctionCallParameter4
        {
            get { return GetValue<string>("FunctionCallParameter4"); }
            set { this["FunctionCallParameter4"] = value; }
        }

        #endregion
        #region public FunctionCallParameter5 {get;set;}

        [MetadataProperty]
        public string FunctionCallParameter5
        {
            get { return GetValue<string>("FunctionCallParameter5"); }
            set { this["FunctionCallParameter5"] = value; }
        }

        #endregion
        #region public FunctionCallParameter6 {get;set;}

        [MetadataProperty]
        public string FunctionCallParameter6
        {
            get { return GetValue<string>("FunctionCallParameter6"); }
            set { this["FunctionCallParameter6"] = value; }
        }

        #endregion

        #region public ChildPartPartnerId {get;set;}

        /// <summary>
        /// ChildPartPartnerId, ChildPartPackageId and ChildPartName together feed
        /// ChildPartFullName; Validate(string) has empty cases for all three.
        /// </summary>
        [MetadataProperty]
        public string ChildPartPartnerId
        {
            get { return GetValue<string>("ChildPartPartnerId"); }
            set { this["ChildPartPartnerId"] = value; }
        }

        #endregion
        #region public ChildPartPackageId {get;set;}

        [MetadataProperty]
        public string ChildPartPackageId
        {
            get { return GetValue<string>("ChildPartPackageId"); }
            set { this["ChildPartPackageId"] = value; }
        }

        #endregion
        #region public ChildPartName {get;set;}

        [MetadataProperty]
        public string ChildPartName
        {
            get { return GetValue<string>("ChildPartName"); }
            set { this["ChildPartName"] = value; }
        }
        /// <summary>
        /// Computed only and carries no MetadataProperty attribute. When name, partner id and
        /// package id are all non-empty, it returns the key from
        /// Formatting.BuildMetadataSolutionKey; otherwise it returns "". For example, a blank
        /// ChildPartPackageId alone gives "".
        /// </summary>
        public string ChildPartFullName
        {
            get
            {
                if (!string.IsNullOrEmpty(ChildPartName) && !string.IsNullOrEmpty(ChildPartPartnerId) && !string.IsNullOrEmpty(ChildPartPackageId))
                {
                    return Formatting.BuildMetadataSolutionKey(ChildPartName, ChildPartPartnerId, ChildPartPackageId);
                }
                else
                {
                    return "";
                }
            }
        }

        #endregion

        #region public ShowPartPartnerId {get;set;}

        /// <summary>
        /// ShowPartPartnerId, ShowPartPackageId and ShowPartName are stored like the ChildPart
        /// values but are not combined into a full name here.
        /// </summary>
        [MetadataProperty]
        public string ShowPartPartnerId
        {
            get { return GetValue<string>("ShowPartPartnerId"); }
            set { this["ShowPartPartnerId"] = value; }
        }

        #endregion
        #region public ShowPartPackageId {get;set;}

        [MetadataProperty]
        public string ShowPartPackageId
        {
            get { return GetValue<string>("ShowPartPackageId"); }
            set { this["ShowPartPackageId"] = value; }
        }

        #endregion
        #region public ShowPartName {get;set;}

        [MetadataProperty]
        public string ShowPartName
        {
            get { return GetValue<string>("ShowPartName"); }
            set { this["ShowPartName"] = value; }
        }

        #endregion
        #region public ShowPartParameters {get;set;}

        [MetadataProperty]
        public ShowPartParameters ShowPartParameters
        {
            // Unlike the FunctionCall getter, this one passes GetChild a factory lambda that
            // creates a new ShowPartParameters.
            get { return GetChild<ShowPartParameters>("ShowPartParameters", () => new ShowPartParameters()); }
            set { SetChild<ShowPartParameters>(value, "ShowPartParameters"); }
        }

        #endregion

        #region public ExecuteMacro {get;set;}

        [MetadataProperty]
        public Macros ExecuteMacro
        {
            // Same factory pattern as ShowPartParameters, here creating a new Macros.
            get { return GetChild<Macros>("ExecuteMacro", () => new Macros()); }
            set { SetChild<Macros>(value, "ExecuteMacro"); }
        }

        #endregion

        #endregion
        #region Funktions Konfiguration

        #region UseFor*

        /// <summary>
        /// UseForRewe, UseForWawi, UseForWebClient and UseForMobile are filled as false in
        /// Initialize. UseForCloud has a false metadata default but no Fill call.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool UseForRewe
        {
            get { return GetValue<bool>("UseForRewe"); }
            set { this["UseForRewe"] = value; }
        }

        [MetadataProperty(DefaultValue = false)]
        public bool UseForWawi
        {
            get { return GetValue<bool>("UseForWawi"); }
            set { this["UseForWawi"] = value; }
        }

        /// <summary>
        /// Behelfsmäße Einführung zur Unterscheidung von Rewe und WawiWebClient 
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool UseForWebClient
        {
            get { return GetValue<bool>("UseForWebClient"); }
            set { this["UseForWebClient"] = value; }
        }

        /// <summary>
        /// Behelfsmäße Einführung zur Unterscheidung von Rewe Cloud und SmartMobile 
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool UseForCloud
        {
            get { return GetValue<bool>("UseForCloud"); }
            set { this["UseForCloud"] = value; }
        }

        [MetadataProperty(DefaultValue = false)]
        public bool UseForMobile
        {
            get { return GetValue<bool>("UseForMobile"); }
            set { this["UseForMobile"] = value; }
        }

        #endregion

        #endregion

        #endregion
        /* ========================================================================= */
        #region Extended Public Properties

        public bool NeedsSelection
        {
            // Decides in a fixed order: a missing FunctionCall gives false, then a "$Parent"
            // activation prefix gives false, and only then does the FunctionCall type choose the
            // answer.
            get
            {
                if (FunctionCall == null)
                {
                    return false;
                }

                // Because this check runs before the switch, a "$Parent..." activation returns
                // false even for types listed as returning true below.
                if (ActivationDefinedByFunction != null && ActivationDefinedByFunction.StartsWith("$Parent"))
                {
                    return false;
                }

                switch (FunctionCall.Type)
                {
                    case Enumerations.FunctionCallType.Vba:
                        // A Vba call whose VbaCall is empty but whose KeyValue is set logs a
                        // warning and returns false without looking at any parameter.
                        if (string.IsNullOrEmpty(FunctionCall.VbaCall) && !string.IsNullOrEmpty(FunctionCall.KeyValue))
                        {
                            TraceLog.Logger.Warning("FunctionCall is null.");
                            return false;
                        }
                        // Checks parameters in order 1 to 6, and the first one containing either
                        // marker returns true. For example, FunctionCallParameter3 =
                        // "Id=$[KeyField(Id)]" returns true at the third test even when 1 and 2
                        // are empty.
                        if (HasKeyField(FunctionCallParameter1) || HasFieldValue(FunctionCallParameter1))
                            return true;
                        if (HasKeyField(FunctionCallParameter2) || HasFieldValue(FunctionCallParameter2))
                            return true;
                        if (HasKeyField(FunctionCallParameter3) || HasFieldValue(FunctionCallParameter3))
                            return true;
                        if (HasKeyField(FunctionCallParameter4) || HasFieldValue(FunctionCallParameter4))
                            return true;
                        if (HasKeyField(FunctionCallParameter5) || HasFieldValue(FunctionCallParameter5))
                            return true;
                        if (HasKeyField(FunctionCallParameter6) || HasFieldValue(FunctionCallParameter6))
                            return true;
                        return false;

                    case Enumerations.FunctionCallType.AppLibraryExecute:
                        // Only parameter 5 is inspected for AppLibraryExecute; markers in the
                        // other five parameters are ignored.
                        if (HasKeyField(FunctionCallParameter5) || HasFieldValue(FunctionCallParameter5))
                            return true;
                        return false;

                    case Enumerations.FunctionCallType.Internet:
                    case Enumerations.FunctionCallType.New:
                        // Internet and New never need a selection, whatever their parameters hold.
                        return false;

                    // process all function calls that need functionparameters
                    case Enumerations.FunctionCallType.Drilldown:
                    case Enumerations.FunctionCallType.InPlaceDrilldown: 
                    case Enumerations.FunctionCallType.Edit:
                    case Enumerations.FunctionCallType.Delete:
                    case Enumerations.FunctionCallType.Copy:
                    case Enumerations.FunctionCallType.Save:
                    case Enumerations.FunctionCallType.DataServiceExecute:
                    case Enumerations.FunctionCallType.AppServiceExecute:
                    case Enumerations.FunctionCallType.ExecuteMacro:
                    case Enumerations.FunctionCallType.DiscardChanges:
                        // Every type in this group returns true without inspecting any parameter.
                        return true;

                    default:
                        // Any unlisted type is logged as an error, with its name formatted by the
                        // "F" enum specifier, and is treated as needing no selection.
                        TraceLog.Logger.Error(string.Format("Unknown FunctionCall-Type '{0}'.", FunctionCall.Type.ToString("F")));
                        return false;
                }
            }
        }

        /// <summary>
        /// Only the slot numbers defined for the current call type are considered, and
        /// AddFunctionParameter drops empty slots. Example: DataServiceExecute with parameter 1
        /// "Load", parameter 2 empty and parameter 3 "a=1" yields two entries,
        /// FunctionCallParameter1 and FunctionCallParameter3.
        /// </summary>
        public NamedParameters GetNamedParametersForFunctionCall()
        {
            NamedParameters result = new NamedParameters();

            List<FunctionCallParameterProperties> parameterProperties = ComputeParameterProperties();
            foreach (var parameterProperty in parameterProperties)
            {
                AddFunctionParameter(parameterProperty.Number, result);
            }
            return result;
        }

        /// <summary>
        /// Lists number, resource label and simple data type for each parameter slot the call type
        /// uses. With no FunctionCall the list is empty. Vba, AppLibraryExecute and every type
        /// without a case also give an empty list, so GetNamedParametersForFunctionCall returns
        /// nothing for them even though NeedsSelection reads their parameter strings.
        /// </summary>
        public List<FunctionCallParameterProperties> ComputeParameterProperties()
        {
            List<FunctionCallParameterProperties> result = new List<FunctionCallParameterProperties>();

            if (FunctionCall == null)
                return result;

            switch (FunctionCall.Type)
            {
                case Enumerations.FunctionCallType.Internet:
                    result.Add(new FunctionCallParameterProperties() { Number = 1, Label = Properties.Resources.FunctionParameterLabel_Url, DataType = Enumerations.DataTypeSimple.String });
                    break;
                case Enumerations.FunctionCallType.Save:
                    // Save and DiscardChanges both define a single Boolean slot 1 with the same
                    // label.
                    result.Add(new FunctionCallParameterProperties() { Number = 1, Label = Properties.Resources.FunctionParameterLabel_DialogAnzeigen, DataType = Enumerations.DataTypeSimple.Boolean });
                    break;
                case Enumerations.FunctionCallType.DataServiceExecute:
                    // DataServiceExecute and AppServiceExecute define the same three string slots,
                    // numbered 1 to 3.
                    result.Add(new FunctionCallParameterProperties() { Number = 1, Label = Properties.Resources.FunctionParameterLabel_Methodenname, DataType = Enumerations.DataTypeSimple.String });
                    result.Add(new FunctionCallParameterProperties() { Number = 2, Label = Properties.Resources.FunctionParameterLabel_Datenuebergabe, DataType = Enumerations.DataTypeSimple.String });
                    result.Add(new FunctionCallParameterProperties() { Number = 3, Label = Properties.Resources.FunctionParameterLabel_Parameterliste, DataType = Enumerations.DataTypeSimple.String });
                    break;
                case Enumerations.FunctionCallType.AppServiceExecute:
                    result.Add(new FunctionCallParameterProperties() { Number = 1, Label = Properties.Resources.FunctionParameterLabel_Methodenname, DataType = Enumerations.DataTypeSimple.String });
                    result.Add(new FunctionCallParameterProperties() { Number = 2, Label = Properties.Resources.FunctionParameterLabel_Datenuebergabe, DataType = Enumerations.DataTypeSimple.String });
                    result.Add(new FunctionCallParameterProperties() { Number = 3, Label = Properties.Resources.FunctionParameterLabel_Parameterliste, DataType = Enumerations.DataTypeSimple.String });
                    break;
                case Enumerations.FunctionCallType.DiscardChanges:
                    result.Add(new FunctionCallParameterProperties() { Number = 1, Label = Properties.Resources.FunctionParameterLabel_DialogAnzeigen, DataType = Enumerations.DataTypeSimple.Boolean });
                    break;
                case Enumerations.FunctionCallType.Vba:
                    // Empty cases: these types define no parameter slots here.
                    break;
                case Enumerations.FunctionCallType.AppLibraryExecute:
                    break;
            }

            return result;
        }

        /// <summary>
        /// Maps index 1 to 6 onto the matching FunctionCallParameter property. Any other index
        /// leaves args null, and a null or empty value adds nothing.
        /// </summary>
        internal void AddFunctionParameter(int index, NamedParameters @params)
        {
            string args = null;

            switch (index)
            {
                case 1:
                    args = FunctionCallParameter1;
                    break;
                case 2:
                    args = FunctionCallParameter2;
                    break;
                case 3:
                    args = FunctionCallParameter3;
                    break;
                case 4:
                    args = FunctionCallParameter4;
                    break;
                case 5:
                    args = FunctionCallParameter5;
                    break;
                case 6:
                    args = FunctionCallParameter6;
                    break;
            }

            if (!string.IsNullOrEmpty(args))
            {
                // The name is FunctionCallParameter plus the index, and the type is always String,
                // whatever DataType the slot was given. For example, Save's Boolean slot 1 holding
                // "true" is still added as a String.
                @params.Add(new NamedParameter(string.Format("FunctionCallParameter{0}", index), args, Enumerations.DataTypeSimple.String));
            }
        }

        /// <summary>
        /// True when the string contains the literal "$[KeyField(" marker; null or empty input
        /// gives false. String.Contains is an ordinal test, so case must match exactly.
        /// </summary>
        private bool HasKeyField(string param)
        {
            if (string.IsNullOrEmpty(param))
            { return false; }
            return param.Contains("$[KeyField(");
        }

        /// <summary>
        /// Same test as HasKeyField, for the literal "$[FieldValue(" marker.
        /// </summary>
        private bool HasFieldValue(string param)
        {
            if (string.IsNullOrEmpty(param))
            { return false; }
            return param.Contains("$[FieldValue(");
        }

        #region IsChildElement {get;}

        /// <summary>
        /// Derived from Parent only: true for any non-empty Parent, false for null or the empty
        /// string Initialize fills.
        /// </summary>
        public bool IsChildElement
        {
            get { return !string.IsNullOrEmpty(Parent); }
        }

        #endregion

        #region FunctionSetKeyValue {get;set;}

        // Wird zur Funktionen Zuweisung über Datansatzbeziehungen verwendet
        public string FunctionSetKeyValue { get; set; }

        #endregion

        #endregion
        /* ========================================================================= */
        #region Public Methods

        #region public override void Validate ()

        public override void Validate()
        {
            // Runs Validate(string) for each listed name in turn and finishes with
            // base.Validate(). The six FunctionCallParameter names are not in this list, so their
            // Dynamic checks run only when a caller passes those names directly.
            Validate("Name");
            Validate("OrderPosition");
            Validate("Parent");

            Validate("Title");
            Validate("TitleShort");
            Validate("FunctionShortcut");
            Validate("ButtonPosition");
            Validate("Icon");

            Validate("FunctionCallPartnerId");
            Validate("FunctionCallPackageId");
            Validate("FunctionCallId");

            Validate("ChildPartPartnerId");
            Validate("ChildPartPackageId");
            Validate("ChildPartName");

            Validate("ShowPartPartnerId");
            Validate("ShowPartPackageId");
            Validate("ShowPartName");
            Validate("ShowPartParameters");

            Validate("Country");

            Validate("ActivationDefinedByFunction");
            Validate("NeedsExplicitActivation");

            Validate("DynamicMenuAssemblyName");
            Validate("DynamicMenuClassName");

            // Runs after every per-property check above, including the base check each
            // Validate(string) call already made.
            base.Validate();
        }

        #endregion
        #region public override SortedList<string, ValidationException> EvalValidate ()

        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Starts from the base result, then adds entries through the two-argument overload for
            // the same names, in the same order, as Validate. The SortedList keys are strings, so
            // entries end up ordered by key rather than by call order.
            SortedList<string, ValidationException> result = base.EvalValidate();

            EvalValidate(result, "Name");
            EvalValidate(result, "OrderPosition");
            EvalValidate(result, "Parent");

            EvalValidate(result, "Title");
            EvalValidate(result, "TitleShort");
            EvalValidate(result, "FunctionShortcut");
            EvalValidate(result, "ButtonPosition");
            EvalValidate(result, "Icon");

            EvalValidate(result, "FunctionCallPartnerId");
            EvalValidate(result, "FunctionCallPackageId");
            EvalValidate(result, "FunctionCallId");

            EvalValidate(result, "ChildPartPartnerId");
            EvalValidate(result, "ChildPartPackageId");
            EvalValidate(result, "ChildPartName");

            EvalValidate(result, "ShowPartPartnerId");
            EvalValidate(result, "ShowPartPackageId");
            EvalValidate(result, "ShowPartName");
            EvalValidate(result, "ShowPartParameters");

            EvalValidate(result, "Country");

            EvalValidate(result, "ActivationDefinedByFunction");
            EvalValidate(result, "NeedsExplicitActivation");

            EvalValidate(result, "DynamicMenuAssemblyName");
            EvalValidate(result, "DynamicMenuClassName");

            return result;
        }

        #endregion

        #region public override void Validate (string propertyName)

        public override void Validate(string propertyName)
        {
            // The base check for the name runs first, then this class's rule. A name with no case,
            // or with an empty case such as ChildPartName, gets only the base check.
            base.Validate(propertyName);
            switch (propertyName)
            {
                case "Name":
                    // The final true is passed through to ValidateName unchanged; Name is the key
                    // element, so this is the check guarding the key.
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;
                case "OrderPosition":
                    ValidationHelper.ValidateNegativeValue("OrderPosition", OrderPosition);
                    break;
                case "Parent":
                    // Parent is capped at a literal 50 characters, unlike Title and Icon, which
                    // use MetadataConstants limits.
                    ValidationHelper.StringLengthValidation("Parent", Parent, 50);
                    break;

                case "Title":
                    ValidationHelper.NullValidation("Title", Title);
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;
                case "TitleShort":
                    ValidationHelper.NullValidation("TitleShort", TitleShort);
                    ValidationHelper.StringLengthValidation("TitleShort", TitleShort, 70);
                    break;
                case "FunctionShortcut":
                    ValidationHelper.ValidateEnum(propertyName, typeof(Enumerations.FunctionShortcut), FunctionShortcut);
                    break;
                case "ButtonPosition":
                    ValidationHelper.ValidateNegativeValue("ButtonPosition", ButtonPosition);
                    break;
                case "Icon":
                    ValidationHelper.StringLengthValidation("Icon", Icon, MetadataConstants.MaxIconLength);
                    ValidationHelper.ValidateFilenameChars("Icon", Icon);
                    break;

                case "FunctionCallPartnerId":
                    // For Regular and Default the id goes through NullValidation; for every type
                    // the length is then capped at 10.
                    if (Type == Enumerations.FunctionBehavior.Regular || Type == Enumerations.FunctionBehavior.Default)
                        ValidationHelper.NullValidation("FunctionCallPartnerId", FunctionCallPartnerId);
                    ValidationHelper.StringLengthValidation("FunctionCallPartnerId", FunctionCallPartnerId, 10);
                    break;
                case "FunctionCallPackageId":
                    if (Type == Enumerations.FunctionBehavior.Regular || Type == Enumerations.FunctionBehavior.Default)
                        ValidationHelper.NullValidation("FunctionCallPackageId", FunctionCallPackageId);
                    ValidationHelper.StringLengthValidation("FunctionCallPackageId", FunctionCallPackageId, 20);
                    break;
                case "FunctionCallId":
                    if (Type == Enumerations.FunctionBehavior.Regular || Type == Enumerations.FunctionBehavior.Default)
                        ValidationHelper.NullValidation("FunctionCallId", FunctionCallId);
                    ValidationHelper.StringLengthValidation("FunctionCallId", FunctionCallId, MetadataConstants.MaxFunctionCallIdLength);
                    // Dynamic functions get NotNullValidation on FunctionCallId after the length
                    // cap that applies to every type.
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallId", FunctionCallId);
                    break;
                case "ChildPartPartnerId":
                case "ChildPartPackageId":
                case "ChildPartName":
                case "ShowPartPartnerId":
                case "ShowPartPackageId":
                case "ShowPartName":
                case "ShowPartParameters":
                    // These names are accepted here with no rule of their own.
                    break;
                case "Country":
                    // Country None is the one value rejected here, by throwing
                    // ValidationNullException directly rather than through ValidationHelper; All,
                    // the Initialize default, passes.
                    if (Country == Enumerations.Country.None)
                    {
                        throw new ValidationNullException("Country");
                    }
                    break;
                case "ActivationDefinedByFunction":
                case "NeedsExplicitActivation":
                    break;

                // Dynamic
                case "DynamicMenuAssemblyName":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NullValidation("DynamicMenuAssemblyName", DynamicMenuAssemblyName);
                    break;
                case "DynamicMenuClassName":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NullValidation("DynamicMenuClassName", DynamicMenuClassName);
                    break;
                case "FunctionCallParameter1":
                    // Each parameter case applies only to Dynamic functions, through
                    // NotNullValidation, and is reached only by passing its name explicitly.
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallParameter1", FunctionCallParameter1);
                    break;
                case "FunctionCallParameter2":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallParameter2", FunctionCallParameter2);
                    break;
                case "FunctionCallParameter3":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallParameter3", FunctionCallParameter3);
                    break;
                case "FunctionCallParameter4":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallParameter4", FunctionCallParameter4);
                    break;
                case "FunctionCallParameter5":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallParameter5", FunctionCallParameter5);
                    break;
                case "FunctionCallParameter6":
                    if (Type == Enumerations.FunctionBehavior.Dynamic)
                        ValidationHelper.NotNullValidation("FunctionCallParameter6", FunctionCallParameter6);
                    break;

            }
        }
        #endregion
        #region public override string ToString ()

        public override string ToString()
        {
            // Example: Name "Save" gives "Function: Name=Save, KeyValue=" followed by the base
            // KeyValue.
            return string.Format("Function: Name={0}, KeyValue={1}", Name, KeyValue);
        }

        #endregion

        #endregion
    }
}

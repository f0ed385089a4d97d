using System;
using System.Linq;
using System.Xml.Serialization;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Container für das Element "ExportButtonConfig"
    /// </summary>
    [Serializable]
    public class ExportButtonConfig : MetadataElement
    {
        /// <summary>
        /// Name is the only key element, so renaming a button changes its key; the Name setter
        /// reports this through OnKeyChanged.
        /// </summary>
        private static readonly string[] _keyElements = { "Name" };

        /// <summary>
        /// Ctor
        /// </summary>
        public ExportButtonConfig()
            : this(0, 0)
        { }

        /// <summary>
        /// Ctor
        /// </summary>
        public ExportButtonConfig(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Ctor
        /// </summary>
        public ExportButtonConfig(IDataContainerElement element)
            : base(element)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Ctor
        /// </summary>
        /// <param name="buttonIndex"></param>
        /// <param name="name"></param>
        /// <param name="title"></param>
        public ExportButtonConfig(int buttonIndex, String name, String title)
            : this()
        {
            // The properties are set after this() has registered the key elements, so the Name
            // assignment reports a key change against the correct key.
            ButtonPosition = buttonIndex;
            Name = name;
            Title = title;
        }

        /// <summary>
        /// Position des Buttons.
        /// </summary>
        [MetadataProperty()]
        public Int32 ButtonPosition
        {
            get { return GetValue<Int32>("ButtonPosition"); }
            set { this["ButtonPosition"] = value; }
        }

        /// <summary>
        /// Index. Eindeutig Umgebungsübergreifend.
        /// Name des ButtonsIndex. Eindeutig Umgebungsübergreifend.
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public String Name
        {
            get { return GetValue<String>("Name"); }
            set
            {
                this["Name"] = value;
                // This must follow the write so that listeners see the new key value.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Bezeichnung für Anwender
        /// Hier wird ein Übersetzung erwartet.
        /// </summary>
        [MetadataProperty()]
        public String Title
        {
            get { return GetValue<String>("Title"); }
            set { this["Title"] = value; }
        }
    }

    /// <summary>
    /// Liste mit Items vom Typ 'ExportButtonConfig'
    /// </summary>
    [Serializable]
    public class ExportButtons : DataContainerSet<ExportButtonConfig>
    {
        /// <summary>
        /// Ctor
        /// </summary>
        public ExportButtons()
        { }

        /// <summary>
        /// Ctor
        /// </summary>
        public ExportButtons(IDataContainerElement element)
            : base(element)
        { }
    }

    /// <summary>
    /// Container für das Element "NamedParameter"
    /// </summary>
    [Serializable]
    public class NamedParameter : MetadataElement
    {
        /// <summary>
        /// Parameters are keyed only by Name; NamedParameters.FromName still expects that duplicate
        /// names can occur.
        /// </summary>
        private static readonly string[] _keyElements = { "Name" };

        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameter()
            : this(0, 0)
        { }

        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameter(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);
        }


        /// <summary>
        /// Ctor: <paramref name="value"/> wird auf <see cref="Value"/> gespeichert, der Datentyp wird automatisch aus <paramref name="value"/> bestimmt.
        /// </summary>
        public NamedParameter(String name, Object value)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);

            Name = name;
            // value must not be null: GetType() would throw NullReferenceException. DataType is
            // set before Value because the string conversion reads this.DataType.
            DataType = Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeSimpleFromSystem(value.GetType());
            Value = Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.ToString(value, false, this.DataType);
        }

        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameter(String name, Enumerations.DataTypeSimple dataType)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);

            Name = name;
            // An empty Value makes the numeric getters return 0 and the nullable getters return
            // null.
            Value = "";
            DataType = dataType;
        }

        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameter(String name, String value, Enumerations.DataTypeSimple dataType)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);

            Name = name;
            Value = value;
            DataType = dataType;
        }

        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameter(IDataContainerElement container) 
            : base(container)
        {
            //KeyElements der Basisklasse setzen
            SetKeyElements(_keyElements);
        }
        
        /// <summary>
        /// Pflichtfeld mit Index.
        /// </summary>
        public String Name
        {
            get { return GetValue<String>("Name"); }
            set
            {
                this["Name"] = value;
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Datentyp des Parameters.
        /// </summary>
        public Enumerations.DataTypeSimple DataType
        {
            get { return GetValue<Enumerations.DataTypeSimple>("DataType"); }
            set { this["DataType"] = value; }
        }

        /// <summary>
        /// Gibt den Typ von <see cref="DataType"/> zurück.
        /// </summary>
        public Type SystemType
        {
            get
            {
                // Converts in both directions through DataTypeSimple, so a system type that has no
                // simple-type mapping may not survive a round trip.
                return Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeSimpleToSystem(this.DataType);
            }
            set
            {
                this.DataType = Renlarex.Shared.RealTimeData.Common.Utilities.Conversion.DataTypeSimpleFromSystem(value);
            }
        }

        /// <summary>
        /// Wert
        /// </summary>
        public String Value
        {
            get { return GetValue<String>("Value"); }
            set { this["Value"] = value; }
        }

        /// <summary>
        /// String-Representation
        /// </summary>
        public override string ToString()
        {
            return String.Format("NamedParameter: Name={0}; Value={1}", this.Name, this.Value);
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in einen Ganzzahl.
        /// </summary>
        public Int32 GetInt32()
        {
            // An empty or null Value reads as 0; use GetNullableInt32 to tell "unset" apart from
            // 0.
            if (String.IsNullOrEmpty(Value))
            {
                return 0;
            }
            else
            {
                // Parses with the invariant culture to match SetInt32. Text that is not an
                // integer, or is out of range, throws FormatException or OverflowException.
                return Int32.Parse(Value, System.Globalization.CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in einen Ganzzahl.
        /// </summary>
        public Nullable<Int32> GetNullableInt32()
        {
            if (String.IsNullOrEmpty(Value))
            {
                return null;
            }
            else
            {
                return (Int32?)Int32.Parse(Value, System.Globalization.CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// Setzt den Wert im korrekten Format. Der Wert wird nicht geprüft.
        /// </summary>
        public void SetInt32(Int32 value)
        {
            Value = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in ein Boolean.
        /// </summary>
        public Boolean GetBoolean()
        {
            Boolean outValue = false;

            // An empty Value reads as false.
            if (String.IsNullOrEmpty(Value) == false)
            {
                // Accepts "True" or "False" in any letter case. Otherwise the value must be an
                // integer, where "0" means false and any other number (for example "2") means
                // true.
                if (Boolean.TryParse(Value, out outValue) == false)
                {
                    // This parse uses the current culture, unlike the invariant-culture parsing
                    // used elsewhere. Text that is neither a boolean nor an integer throws.
                    Int32 i = Int32.Parse(Value);
                    outValue = Convert.ToBoolean(i);
                }
            }

            return outValue;
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in ein Boolean.
        /// </summary>
        public Nullable<Boolean> GetNullableBoolean()
        {
            if (String.IsNullOrEmpty(Value))
            {
                return null;
            }
            else
            {
                return (Boolean?)GetBoolean();
            }
        }

        /// <summary>
        /// Setzt den Wert im korrekten Format. Der Wert wird nicht geprüft.
        /// </summary>
        public void SetBoolean(Boolean value)
        {
            // Writes "True" or "False", which GetBoolean reads back through TryParse.
            Value = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in ein Decimal.
        /// </summary>
        public Decimal GetDecimal()
        {
            if (String.IsNullOrEmpty(Value))
            {
                return 0;
            }
            else
            {
                return Decimal.Parse(Value, System.Globalization.CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in ein Decimal.
        /// </summary>
        public Nullable<Decimal> GetNullableDecimal()
        {
            if (String.IsNullOrEmpty(Value))
            {
                return null;
            }
            else
            {
                return Decimal.Parse(Value, System.Globalization.CultureInfo.InvariantCulture) as Decimal?;
            }
        }

        /// <summary>
        /// Setzt den Wert im korrekten Format. Der Wert wird nicht geprüft.
        /// </summary>
        public void SetDecimal(Decimal value)
        {
            // Invariant culture always uses "." as the decimal separator, for example 1234.5 is
            // stored as "1234.5" regardless of the user's locale.
            Value = Convert.ToString(value, System.Globalization.CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in ein DateTime.
        /// </summary>
        public DateTime GetDateTime()
        {
            // An empty value reads as DateTimeHelper.NullDate rather than throwing.
            if (String.IsNullOrEmpty(Value))
            {
                return DateTimeHelper.NullDate;
            }
            else
            {
                return DateTime.Parse(Value, System.Globalization.CultureInfo.InvariantCulture);
            }
        }

        /// <summary>
        /// Liest den Wert und wandelt diesen in ein DateTime.
        /// </summary>
        public Nullable<DateTime> GetNullableDateTime()
        {
            if (String.IsNullOrEmpty(Value))
            {
                return null;
            }
            else
            {
                return DateTime.Parse(Value, System.Globalization.CultureInfo.InvariantCulture) as DateTime?;
            }
        }

        /// <summary>
        /// Setzt den Wert im korrekten Format. Der Wert wird nicht geprüft.
        /// </summary>
        public void SetDateTime(DateTime value)
        {
            // "s" is the sortable ISO form, for example 2020-01-31T14:05:00. It has no time zone
            // and no fractional seconds, so the Kind and any milliseconds are lost.
            Value = value.ToString("s");
        }
    }

    /// <summary>
    /// Liste des DataContainers <code>NamedParameter</code>
    /// </summary>
    [Serializable]
    public class NamedParameters : DataContainerSet<NamedParameter>
    {
        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameters()
        { }

        /// <summary>
        /// Ctor
        /// </summary>
        public NamedParameters(IDataContainerElement element) 
            : base(element)
        { }

        /// <summary>
        /// Sucht in der Liste nach dem Eintrag mit dem passenden Namen.
        /// Hinweis: Namen können mehrfach vorkommen.
        /// Liefert null wenn kein Namen vorhanden ist.
        /// </summary>
        [Obsolete("Diese Funktion sucht per Linq nach dem Item, besser ist DataContainerSet.TryGetItem oder DataContainerSet.GetItemEx")]
        public NamedParameter FromName(String name)
        {
            // Returns the first match only, since names can repeat. Comparing with == is ordinal
            // and case-sensitive.
            return Count == 0
                    ? null
                    : this.FirstOrDefault(p => p.Name == name);
        }

        /// <summary>
        /// ToString
        /// </summary>
        public override string ToString()
        {
            return String.Format("NamedParameters: Count={0}", this.Count);
        }

        /// <summary>
        /// Only the Value strings are compared, pairwise by index. Names and DataTypes are ignored,
        /// so the same parameters in a different order count as different.
        /// </summary>
        public Boolean IsContentEqual(NamedParameters newParameters)
        {
            // A null list, or a list with a different number of entries, is never equal.
            if (newParameters == null || this.Count != newParameters.Count) { return false; }

            //Performance: wir gehen davon aus, dass gleiche Paremeterlisten die gleiche Reihenfolge haben.
            for (int i = 0; i <= this.Count - 1; i++)
            {
                if (DrilldownParameter.AreEqual(this[i].Value, newParameters[i].Value) == false)
                {
                    return false;
                }
            }

            return true;
        }
    }





    /// <summary>
    /// Stellt die Liste der Partdetails dar, die vom ersten MasterDetail-Typ
    /// aufgerufen werden. Der erste Eintrag in der Liste ist standardmaessig derjenige,
    /// die beim Aufruf des Zweigs angezeigt wird.
    /// </summary>
    [Serializable]
    [MetadataType()]
    public class MasterDetailPart : Part
    {
        /// <summary>
        /// The number of Fill calls in Initialize, reserved on top of the requested capacity so
        /// filling the defaults does not force the storage to grow.
        /// </summary>
        private const int DefaultValuesCount = 13;

        public MasterDetailPart()
            : this(0, 0)
        { }

        /// <summary>
        /// Only this path runs Initialize. A part built from an existing container keeps that
        /// container's values and gets no defaults.
        /// </summary>
        public MasterDetailPart(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            Initialize();
        }

        public MasterDetailPart(IDataContainerElement container)
            : base(container)
        { }

        private void Initialize()
        {
            // Fill presets the defaults for a newly created part, such as MasterDetail type, Width
            // 950 and MinimumWidth 120, which fall inside the ranges checked by Validate.
            Fill("Type", Enumerations.PartType.MasterDetail);
            Fill("IsAvailableForControlCenter", false);
            Fill("UseForRewe", false);
            Fill("UseForWawi", false);
            Fill("UseForMobile", false);
            Fill("UseForWebClient", false);
            Fill("Country", Enumerations.Country.All);
            Fill("LicenseOptionFlags", 0);
            Fill("SageLicenseOptionFlags", 0);

            Fill("MasterDetailType", Enumerations.MasterDetailType.MasterDetail);
            Fill("IsAvailableForMenu", false);
            Fill("MinimumWidth", 120);
            Fill("Width", 950);
        }


        [MetadataProperty(DefaultValue = Enumerations.MasterDetailType.MasterDetail)]
        public ComparableEnum<Enumerations.MasterDetailType> MasterDetailType
        {
            // Stored as the plain enum value and wrapped on read; the setter unwraps the value
            // again.
            get { return (ComparableEnum<Enumerations.MasterDetailType>)GetValue<Enumerations.MasterDetailType>("MasterDetailType"); }
            set { this["MasterDetailType"] = value.Value; }
        }

        /// <summary>
        /// Überschrift im Detail-Bereich
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        public String TitleDetails
        {
            get { return GetValue<String>("TitleDetails"); }
            set { this["TitleDetails"] = value; }
        }

        /// <summary>
        /// Part ID des Master-Zweiges, der am Navigationsbereich in der Hauptansicht angezeigt wird.
        /// </summary>
        [MetadataProperty()]
        public String MasterPartPartnerId
        {
            get { return GetValue<String>("MasterPartPartnerId"); }
            set { this["MasterPartPartnerId"] = value; }
        }

        /// <summary>
        /// Package ID des Master-Zweiges, der am Navigationsbereich in der Hauptansicht angezeigt wird.
        /// </summary>
        [MetadataProperty()]
        public String MasterPartPackageId
        {
            get { return GetValue<String>("MasterPartPackageId"); }
            set { this["MasterPartPackageId"] = value; }
        }

        /// <summary>
        /// Name
        /// </summary>
        [MetadataProperty()]
        public String MasterPartName
        {
            get { return GetValue<String>("MasterPartName"); }
            set { this["MasterPartName"] = value; }
        }

        /// <summary>
        /// Alle Bezeichner in einem Text, z.B. "MasterName/PartnerId/PackageId"
        /// </summary>
        public String MasterPartFullName
        {
            get
            {
                // All three parts must be present. If any one is empty the result is "", never a
                // partial key.
                if ((String.IsNullOrEmpty(MasterPartName) == false) && (String.IsNullOrEmpty(MasterPartPartnerId) == false) && (String.IsNullOrEmpty(MasterPartPackageId) == false))
                {
                    return Renlarex.Shared.RealTimeData.Common.Utilities.Formatting.BuildMetadataSolutionKey(MasterPartName, MasterPartPartnerId, MasterPartPackageId);
                }

                return "";
            }
        }

        /// <summary>
        /// Part ID des SelectionPart-Zweiges, der im oben im Suchbereich in der Hauptansicht angezeigt wird.
        /// </summary>
        [MetadataProperty()]
        public String SelectionPartPartnerId
        {
            get { return GetValue<String>("SelectionPartPartnerId"); }
            set { this["SelectionPartPartnerId"] = value; }
        }

        /// <summary>
        /// Package ID des SelectionPart-Zweiges, der im oben im Suchbereich in der Hauptansicht angezeigt wird.
        /// </summary>
        [MetadataProperty()]
        public String SelectionPartPackageId
        {
            get { return GetValue<String>("SelectionPartPackageId"); }
            set { this["SelectionPartPackageId"] = value; }
        }

        /// <summary>
        /// Name
        /// </summary>
        [MetadataProperty()]
        public String SelectionPartName
        {
            get { return GetValue<String>("SelectionPartName"); }
            set { this["SelectionPartName"] = value; }
        }

        /// <summary>
        /// Alle Bezeichner in einem Text, z.B. "SelectionName/PartnerId/PackageId"
        /// </summary>
        public String SelectionPartFullName
        {
            get
            {
                if ((String.IsNullOrEmpty(SelectionPartName) == false) && (String.IsNullOrEmpty(SelectionPartPartnerId) == false) && (String.IsNullOrEmpty(SelectionPartPackageId) == false))
                {
                    return Renlarex.Shared.RealTimeData.Common.Utilities.Formatting.BuildMetadataSolutionKey(SelectionPartName, SelectionPartPartnerId, SelectionPartPackageId);
                }

                return "";
            }
        }

        /// <summary>
        /// Kopf des Zweigs "SelectionPartPartnerId" in der Hauptansicht
        /// </summary>
        public SelectionPart SelectionPart
        {
            get
            {
                return GetChild<SelectionPart>("SelectionPart");
            }
            set
            {
                SetChild<SelectionPart>(value, "SelectionPart");
            }
        }

        /// <summary>
        /// Eindeutige Kennung für die Masterauswahl. Repräsentiert einen möglichen Workflow der Benutzeroberfläche im Modus "Detail Focus".
        /// </summary>
        public String MasterPartConfigurationId
        {
            get { return GetValue<String>("MasterPartConfigurationId"); }
            set { this["MasterPartConfigurationId"] = value; }
        }

        /// <summary>
        /// Auswahlzweige in der Suchbereich in der Hauptansicht
        /// </summary>
        public PartChoice MasterMetadata
        {
            get
            {
                return GetChild<PartChoice>("MasterMetadata");
            }
            set
            {
                SetChild<PartChoice>(value, "MasterMetadata");
            }
        }

        /// <summary>
        /// Liste der Parts, die angezeigt werden, wenn das Master-Element ausgewählt worden ist.
        /// </summary>
        [MetadataProperty()]
        public DetailPartReferences DetailParts
        {
            get
            {
                // The factory means a DetailPartReferences list is created for a missing child, so
                // this getter is expected to return a list rather than null.
                return GetChild<DetailPartReferences>("DetailParts", () =>
                {
                    return new DetailPartReferences();
                });
            }
            set
            {
                SetChild<DetailPartReferences>(value, "DetailParts");
            }
        }

        /// <summary>
        /// Liste der Details, die angezeigt werden wenn das Masterelement ausgewählt worden ist.
        /// </summary>
        public Parts Details
        {
            get
            {
                return GetChild<Parts>("Details", () =>
                {
                    return new Parts();
                });
            }
            set
            {
                SetChild<Parts>(value, "Details");
            }
        }

        [MetadataProperty()]
        public String ModificationAssemblyName
        {
            get { return GetValue<String>("ModificationAssemblyName"); }
            set { this["ModificationAssemblyName"] = value; }
        }

        [MetadataProperty()]
        public String ModificationClassName
        {
            get { return GetValue<String>("ModificationClassName"); }
            set { this["ModificationClassName"] = value; }
        }

        [MetadataProperty(DefaultValue = false)]
        public Boolean IsAvailableForMenu
        {
            get { return GetValue<Boolean>("IsAvailableForMenu"); }
            set { this["IsAvailableForMenu"] = value; }
        }

        [MetadataProperty()]
        public String AppendToPartnerId
        {
            get { return GetValue<String>("AppendToPartnerId"); }
            set { this["AppendToPartnerId"] = value; }
        }

        [MetadataProperty()]
        public String AppendToPackageId
        {
            get { return GetValue<String>("AppendToPackageId"); }
            set { this["AppendToPackageId"] = value; }
        }

        [MetadataProperty()]
        public String PermissionPathDesktop
        {
            get { return GetValue<String>("PermissionPathDesktop"); }
            set { this["PermissionPathDesktop"] = value; }
        }

        /// <summary>
        /// Validate
        /// </summary>
        public override void Validate()
        {
            base.Validate();

            // Order matters only in that the first failing rule throws and stops the rest;
            // EvalValidate below collects every failure instead.
            Validate("MasterDetailType");
            Validate("TitleDetails");
            Validate("MasterPartPartnerId");
            Validate("MasterPartPackageId");
            Validate("MasterPartName");

            Validate("SelectionPartPartnerId");
            Validate("SelectionPartPackageId");
            Validate("SelectionPartName");

            Validate("DetailParts");

            Validate("IsAvailableForMenu");
            Validate("AppendToPartnerId");
            Validate("AppendToPackageId");

            Validate("Height");
            Validate("MinimumHeight");
            Validate("Width");
            Validate("MinimumWidth");

            Validate("PermissionPathDesktop");

            Validate("ModificationAssemblyName");
            Validate("ModificationClassName");
        }

        /// <summary>
        /// Alle Regeln für den Container prüfen. Die Exceptions kommen mit dem Feldnamen in die Liste.
        /// </summary>
        public override SortedList<String, ValidationException> EvalValidate()
        {
            // This list mirrors the rules in Validate; a property added to one should be added to
            // the other.
            SortedList<String, ValidationException> outValidation = base.EvalValidate();

            EvalValidate(outValidation, "MasterDetailType");
            EvalValidate(outValidation, "TitleDetails");
            EvalValidate(outValidation, "MasterPartPartnerId");
            EvalValidate(outValidation, "MasterPartPackageId");
            EvalValidate(outValidation, "MasterPartName");

            EvalValidate(outValidation, "SelectionPartPartnerId");
            EvalValidate(outValidation, "SelectionPartPackageId");
            EvalValidate(outValidation, "SelectionPartName");

            EvalValidate(outValidation, "DetailParts");

            EvalValidate(outValidation, "IsAvailableForMenu");
            EvalValidate(outValidation, "AppendToPartnerId");
            EvalValidate(outValidation, "AppendToPackageId");

            EvalValidate(outValidation, "Height");
            EvalValidate(outValidation, "MinimumHeight");
            EvalValidate(outValidation, "Width");
            EvalValidate(outValidation, "MinimumWidth");

            EvalValidate(outValidation, "PermissionPathDesktop");

            EvalValidate(outValidation, "ModificationAssemblyName");
            EvalValidate(outValidation, "ModificationClassName");

            return outValidation;
        }

        /// <summary>
        /// Validate für eine spezielle Property.
        /// </summary>
        public override void Validate(String propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "MasterDetailType":
                    // Undefined counts as missing. Every other rule below branches on this type.
                    if (this.MasterDetailType == Enumerations.MasterDetailType.Undefined)
                    {
                        throw new ValidationNullException("MasterDetailType");
                    }
                    break;

                case "TitleDetails":
                    // A detail title is required only for MasterDetail and Detail; the
                    // 70-character limit applies to every type.
                    if ((this.MasterDetailType == Enumerations.MasterDetailType.MasterDetail) || (this.MasterDetailType == Enumerations.MasterDetailType.Detail))
                    {
                        ValidationHelper.NullValidation("TitleDetails", this.TitleDetails);
                    }

                    ValidationHelper.StringLengthValidation("TitleDetails", this.TitleDetails, MetadataConstants.MaxTitleDetailLenght);
                    break;

                case "MasterPartPartnerId":
                    //Wenn Master oder MasterDetail, dann muss eine Masterpart hinterlegt werden.
                    if ((this.MasterDetailType == Enumerations.MasterDetailType.Master) || (this.MasterDetailType == Enumerations.MasterDetailType.MasterDetail))
                    {
                        ValidationHelper.NullValidation("MasterPartPartnerId", this.MasterPartPartnerId);
                    }

                    // The length limits (10 for partner id, 20 for package id, 50 for name) apply
                    // even when the value is optional.
                    ValidationHelper.StringLengthValidation("MasterPartPartnerId", this.MasterPartPartnerId, 10);
                    break;

                case "MasterPartPackageId":
                    //Wenn Master oder MasterDetail, dann muss eine Masterpart hinterlegt werden.
                    if ((this.MasterDetailType == Enumerations.MasterDetailType.Master) || (this.MasterDetailType == Enumerations.MasterDetailType.MasterDetail))
                    {
                        ValidationHelper.NullValidation("MasterPartPackageId", this.MasterPartPackageId);
                    }

                    ValidationHelper.StringLengthValidation("MasterPartPackageId", this.MasterPartPackageId, 20);
                    break;

                case "MasterPartName":
                    //Wenn Master oder MasterDetail, dann muss eine Masterpart hinterlegt werden.
                    if ((this.MasterDetailType == Enumerations.MasterDetailType.Master) || (this.MasterDetailType == Enumerations.MasterDetailType.MasterDetail))
                    {
                        ValidationHelper.NullValidation("MasterPartName", this.MasterPartName);
                    }

                    ValidationHelper.StringLengthValidation("MasterPartName", this.MasterPartName, 50);
                    ValidationHelper.ValidateNameChars("MasterPartName", this.MasterPartName);
                    break;

                case "DetailParts":
                    // Every type other than Master, Extension included, needs at least one detail
                    // part.
                    if (this.MasterDetailType != Enumerations.MasterDetailType.Master)
                    {
                        //Wenn Detail, dann muss eine Detail-Liste hinterlegt werden!
                        if (this.DetailParts == null || (this.DetailParts != null && this.DetailParts.Count == 0))
                        {
                            throw new ValidationNullException("DetailParts");
                        }
                    }

                    if (this.MasterDetailType == Enumerations.MasterDetailType.Master)
                    {
                        //Wenn Master, dann darf keine Detailliste vorhanden sein.
                        if (this.DetailParts != null && this.DetailParts.Count > 0)
                        {
                            throw new ValidationException("DetailParts", this.DetailParts, "Beim Master-Detail-Typ 'nur Master' darf es keine Detailelemente geben.");
                        }
                    }

                    if (this.DetailParts != null)
                    {
                        // Each reference validates itself, and the first invalid one throws.
                        foreach (DetailPartReference detailItem in this.DetailParts)
                        {
                            detailItem.Validate();
                        }
                    }

                    break;

                case "ModificationAssemblyName":
                    // The name must be an acceptable .DLL filename only when one is given.
                    if (String.IsNullOrEmpty(ModificationAssemblyName))
                    {
                        //Ohne DLL-Name ist keine weitere Prüfung notwendig.
                    }
                    else
                    {
                        //Reguläre Dateinamen
                        ValidationHelper.ValidateFilename("ModificationAssemblyName", this.ModificationAssemblyName, ".DLL", true);
                    }
                    break;

                case "ModificationClassName":
                    // This checks the assembly name, not the class name: a class name is required
                    // only when an assembly is set.
                    if (String.IsNullOrEmpty(ModificationAssemblyName))
                    {
                        //Ohne DLL-Name ist keine weitere Prüfung notwendig.
                    }
                    else
                    {
                        //Wenn ein DLL-Name vorhanden ist, dann muss auch eine Klasse angegeben werden um diese DLL dann auch korrekt zu nutzen.
                        ValidationHelper.NullValidation("ModificationClassName", this.ModificationClassName);
                    }
                    break;

                case "IsAvailableForMenu":
                    if (this.IsAvailableForMenu == true && this.MasterDetailType == Enumerations.MasterDetailType.Extension)
                    {
                        throw new ValidationException("IsAvailableForMenu", this.IsAvailableForMenu,
                                                      "IsAvailableForMenu ist nicht zulässig beim Master-Detail-Typ 'Detail-Erweiterungen'.");
                    }
                    break;

                case "AppendToPartnerId":
                    if (this.MasterDetailType == Enumerations.MasterDetailType.Extension)
                    {
                        ValidationHelper.NullValidation("AppendToPartnerId", this.AppendToPartnerId);
                    }

                    ValidationHelper.StringLengthValidation("AppendToPartnerId", this.AppendToPartnerId, 10);
                    break;

                case "AppendToPackageId":
                    if (this.MasterDetailType == Enumerations.MasterDetailType.Extension)
                    {
                        ValidationHelper.NullValidation("AppendToPackageId", this.AppendToPackageId);
                    }

                    ValidationHelper.StringLengthValidation("AppendToPackageId", this.AppendToPackageId, 20);
                    break;


                case "Height":
                    // These ranges are inclusive pixel bounds. Note that the maximum width of 950
                    // equals the default Width.
                    ValidationHelper.ValidateRange("Height", this.Height, MetadataConstants.MinPartHeight, MetadataConstants.MaxPartHeight);
                    break;

                case "MinimumHeight":
                    ValidationHelper.ValidateRange("MinimumHeight", this.MinimumHeight, MetadataConstants.MinPartHeight, MetadataConstants.MaxMinHeight);
                    break;

                case "Width":
                    ValidationHelper.ValidateRange("Width", this.Width, MetadataConstants.MinPartWidth, MetadataConstants.MaxPartWidth);
                    break;

                case "MinimumWidth":
                    ValidationHelper.ValidateRange("MinimumWidth", this.MinimumWidth, MetadataConstants.MinPartWidth, MetadataConstants.MaxMinWidth);
                    break;

                case "PermissionPathDesktop":
                    ValidationHelper.StringLengthValidation("PermissionPathDesktop", this.PermissionPathDesktop, 100);
                    break;
            }
        }

        public override string ToString()
        {
            return String.Format("MasterDetailPart: Name={0}, KeyValue={1}", Name, KeyValue);
        }

        public override void OnBeforeSave()
        {
            base.OnBeforeSave();

            // Clears data that does not belong to the chosen type, so switching type before saving
            // discards the old master or detail values.
            if (MasterDetailType == Enumerations.MasterDetailType.Master)
            {
                //Wenn nur Master, dann Detailinformationen leeren
                TitleDetails = string.Empty;

                // Both the reference list and the embedded Details are cleared, so a Master-only
                // part keeps no detail data in either form.
                if (this.DetailParts != null)
                {
                    this.DetailParts.Clear();
                }

                if (this.Details != null)
                {
                    this.Details.Clear();
                }
            }
            if (MasterDetailType == Enumerations.MasterDetailType.Detail)
            {
                //Wenn nur Detail, dann MasterName etc. leeren
                MasterPartPartnerId = string.Empty;
                MasterPartPackageId = string.Empty;
                MasterPartName = string.Empty;
            }
            if (MasterDetailType == Enumerations.MasterDetailType.Extension)
            {
                //Wenn Detail-Erweiterung, dann Masterinformationen und Detailtitel leeren.
                TitleDetails = string.Empty;
                MasterPartPartnerId = string.Empty;
                MasterPartPackageId = string.Empty;
                MasterPartName = string.Empty;
            }
        }

        /// <summary>
        /// Ist eine Art Template-Pattern.
        /// </summary>
        public override void OnBeforeInsert()
        {
            base.OnBeforeInsert();
            // Insert and update share the same cleanup. The base hook runs first, then this type's
            // clearing, so the clearing wins over any values the base hook sets.
            OnBeforeSave();
        }

        public override void OnBeforeUpdate()
        {
            base.OnBeforeUpdate();
            OnBeforeSave();
        }
    }

    /// <summary>
    /// Array von MasterDetailPart-Objekten
    /// </summary>
    [Serializable]
    public class MasterDetailParts : DataContainerSet<MasterDetailPart>
    {
        /// <summary>
        /// Ctor
        /// </summary>
        public MasterDetailParts()
        { }

        public MasterDetailParts(IDataContainerElement element)
            : base(element)
        { }

        public override string ToString()
        {
            return String.Format("MasterDetailParts: Count={0}", Count);
        }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
	/// <summary>
	/// Container für BusinessProcess-Metadaten
	/// </summary>
	[Serializable]
	[MetadataType]
	public class BusinessProcess : LicensedElement
	{
        #region Constructors

		/// <summary>
		/// Stellt ein Container für BusinessProcess-Metadaten zur Verfügung.
		/// </summary>
        public BusinessProcess() : this(0, 0) { }
		/// <summary>
		/// Stellt ein Container für BusinessProcess-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="capacity">Leistungsoptimierung: Anzahl vorausgesehener intern verwalteter Eigenschaften</param>
		/// <param name="childrenCapacity">Leistungsoptimierung: Anzahl vorausgesehener Unterelemente</param>
        public BusinessProcess(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity) { Initialize(); }
		/// <summary>
		/// Stellt ein Container für BusinessProcess-Metadaten zur Verfügung.
		/// </summary>
		/// <param name="container">Ursprungscontainer für Metadaten</param>
        public BusinessProcess(IDataContainerElement container) : base(container) { SetKeyElements(_keyElements); }
        /// <summary>
        /// Runs only from the capacity constructor; the container constructor skips it, so elements
        /// built from an existing container keep their stored values and get no defaults filled in.
        /// </summary>
        private void Initialize()
        {
            // Key elements are set before filling, so the key is defined before any value is
            // stored.
            SetKeyElements(_keyElements);
            Fill("HighResources", Enumerations.HighResourcesType.No);
            Fill("IsParameterControlled", false);
            Fill("CanInsertRecords", false);
            Fill("CanReduceRecords", false);
            // Six values are filled here, which matches DefaultValuesCount; adding or removing a
            // Fill should keep that constant in step.
            Fill("LicenseOptionFlags", 0);
            Fill("SageLicenseOptionFlags", 0);
        }   
        #endregion Constructors

        #region shared properties

        /// <summary>
        /// Added to the caller's capacity so the six filled defaults do not use up the space the
        /// caller reserved.
        /// </summary>
        private const int DefaultValuesCount = 6;
        /// <summary>
        /// The key is made of Name, PartnerId and PackageId; only the Name setter shown here calls
        /// OnKeyChanged.
        /// </summary>
        private static readonly string[] _keyElements = { "Name", "PartnerId", "PackageId" };

        #endregion shared properties

        #region Properties

        /// <summary>
        /// Country
        /// </summary>
        public override ComparableEnum<Enumerations.Country> Country
        {
            // Always reports All and ignores assignment, so a business process never varies by
            // country.
            get { return Enumerations.Country.All; }
            set { }
        }

        /// <summary>
        /// Name des Geschäftsprozesses.
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string Name { get { return GetValue<string>("Name"); } set { this["Name"] = value; OnKeyChanged(); } }

        /// <summary>
        /// Bezeichnung (lokalisierbar).
        /// </summary>
        [MetadataProperty(IsIndex = true, IsLocalizable = true)]
        public string Title { get { return GetValue<string>("Title"); } set { this["Title"] = value; } }

        /// <summary>
        /// Beschreibung (lokalisierbar).
        /// </summary>
        [MetadataProperty(IsIndex = true, IsLocalizable = true)]
        public string Description { get { return GetValue<string>("Description"); } set { this["Description"] = value; } }

        /// <summary>
        /// Gruppenname 
        /// </summary>
        [MetadataProperty(IsIndex = true)]
        public string GroupName { get { return GetValue<string>("GroupName"); } set { this["GroupName"] = value; } }

        /// <summary>
        /// Gruppe des Geschäftsprozesses.
        /// </summary>
        public Group Group { get { return GetChild<Group>("Group"); } set { SetChild(value, "Group"); } }

        /// <summary>
        /// Name der Assembly, in der der Geschäftsprozess aufgerufen werden kann.
        /// </summary>
        [MetadataProperty]
        public string AssemblyName { get { return GetValue<string>("AssemblyName"); } set { this["AssemblyName"] = value; } }

        /// <summary>
        /// Name der Klasse, über die der Geschäftsprozess aufgerufen werden kann.
        /// </summary>
        [MetadataProperty]
        public string ClassName { get { return GetValue<string>("ClassName"); } set { this["ClassName"] = value; } }

        /// <summary>
        /// Hochbelastetstufe des Geschäftsprozesses
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.HighResourcesType.No)]
        public Enumerations.HighResourcesType HighResources { get { return GetValue<Enumerations.HighResourcesType>("HighResources"); } set { this["HighResources"] = value; } }

        /// <summary>
        /// wenn gesetzt, legt fest, dass der Geschäftsprozess über Parameter gesteuert wird
        /// und mindestens ein Parameter vorhanden sein muss.
        /// </summary>
        [MetadataProperty()]
        public bool IsParameterControlled { get { return GetValue<bool>("IsParameterControlled"); } set { this["IsParameterControlled"] = value; } }

        /// <summary>
        /// Umschaltung Insert-Modus
        /// </summary>
        [MetadataProperty()]
        public bool CanInsertRecords { get { return GetValue<bool>("CanInsertRecords"); } set { this["CanInsertRecords"] = value; } }

        /// <summary>
        /// Umschaltung Erase-Modus
        /// </summary>
        [MetadataProperty()]
        public bool CanReduceRecords { get { return GetValue<bool>("CanReduceRecords"); } set { this["CanReduceRecords"] = value; } }

        /// <summary>
        /// Liste der kontrollierbaren Parameter
        /// </summary>
        [MetadataProperty()]
        public BusinessProcessParameters Parameters { get { return GetChild<BusinessProcessParameters>("Parameters", () => new BusinessProcessParameters()); } set { SetChild(value, "Parameters"); } }

        #endregion Properties

        #region Validation

        /// <summary>
        /// Überprüft den Inhalt aller Eigenschaften. 
        /// </summary>
        public override void Validate()
        {
            // Key parts are checked first, so a missing key is reported before any other error.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            Validate("GroupName");
            Validate("AssemblyName");
            Validate("ClassName");
            // The base check runs after the per-property checks, which means the first exception
            // thrown comes from a property of this class.
            base.Validate();
            // A parameter-controlled process without parameters fails here, before the parameters
            // themselves are checked.
            if (IsParameterControlled)
            {
                if (Parameters == null || Parameters.Count == 0)
                {
                    throw new ValidationRequiredCollectionEmptyException("Parameters");
                }
            }

            // Inhaltstest der Collection
            if (Parameters != null)
            {
                // Stops at the first parameter that throws; the parameters after it are not
                // checked.
                Parameters.ForEach(p => p.Validate());
            }

        }

        /// <summary>
        /// Überprüft den Inhalt aller Eigenschaften und gibt die Fehler als Liste zurück. 
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Unlike Validate, which throws at the first error, this collects every error into the
            // report, starting from the base errors.
            SortedList<string, ValidationException> errorReport = base.EvalValidate();
            EvalValidate(errorReport, "PartnerId");
            EvalValidate(errorReport, "PackageId");
            EvalValidate(errorReport, "Name");
            EvalValidate(errorReport, "Title");
            EvalValidate(errorReport, "GroupName");
            EvalValidate(errorReport, "AssemblyName");
            EvalValidate(errorReport, "ClassName");
            // When the empty-collection error applies, the parameter contents are not checked as
            // well, because of the else branch.
            if (IsParameterControlled && (Parameters == null || Parameters.Count == 0))
            {
                AddValidationError(errorReport, "Parameters", new ValidationRequiredCollectionEmptyException("Parameters"));
            }
            // Inhaltstest der Collection
            else if (Parameters != null)
            {
                // Each parameter is checked separately, and its errors are recorded under
                // "Parameters".
                ExecuteEvalValidateForList(errorReport, "Parameters", Parameters.ToList<BusinessProcessParameter>());
            }
            return errorReport;
        }

        /// <summary>
        /// Überprüft den Inhalt der angegebenen Eigenschaft.
        /// </summary>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            // Only the names below get extra rules; any other name gets only the base check.
            switch (propertyName)
            {
                case "Name":
                    ValidationHelper.ValidateName("Name", Name, true);
                    break;
                case "Title":
                    ValidationHelper.NullValidation("Title", Title);
                    // Titles longer than 70 characters fail validation.
                    ValidationHelper.StringLengthValidation("Title", Title, MetadataConstants.MaxTitleLength);
                    break;
                case "GroupName":
                    ValidationHelper.ValidateName("GroupName", GroupName, true);
                    break;
                case "AssemblyName":
                case "ClassName":
                    // Both property names run the same joint check, so the pair is validated
                    // together whichever one is requested.
                    ValidationHelper.ValidateAssemblyAndClass("AssemblyName", AssemblyName, "ClassName", ClassName);
                    break;
                default: break;
            }
        }
        #endregion Validation

        #region ToString
        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // Includes KeyValue because Name alone does not identify a process across partners and
            // packages.
            return String.Format("BusinessProcess: Name={0}, KeyValue={1}", this.Name, this.KeyValue);
        }
        #endregion ToString
    }
}

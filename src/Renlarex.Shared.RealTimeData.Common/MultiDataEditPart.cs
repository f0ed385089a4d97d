/*
 * Describes a multi-data-edit part: its templates, a function-set reference, clipboard and join
 * settings, a template selector field and data class filter values, on top of the DataPart
 * metadata. The parameterless and capacity constructors apply defaults through SetDefaults, and
 * the container constructor does not. Validate and EvalValidate extend the DataPart property lists
 * with license, primary-key, selector and template entries. Validate(string) repeats the appending
 * guard before running the base rules and its own switch.
 */
using System;
using System.Linq;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class MultiDataEditPart : DataPart
    {
        public const string DefaultTemplateName = "Standard";

        public MultiDataEditPart()
        {
            // Defaults are set after the base constructor has run. The container constructor skips
            // this step and keeps whatever values the container holds.
            SetDefaults();
        }

        public MultiDataEditPart(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            SetDefaults();
        }

        // ReSharper disable once AssignNullToNotNullAttribute
        public MultiDataEditPart(IDataContainerElement container)
            : base(container)
        {
        }

        private void SetDefaults()
        {
            // Country is written through base.Country because this class's own Country setter
            // discards its value. The defaults Height 300 and MinimumHeight 120 fall inside the
            // ranges of 80 to 760 and 80 to 300.
            Type = Enumerations.PartType.MultiDataEdit;
            base.Country = Enumerations.Country.All;
            Height = 300;
            MinimumHeight = 120;
        }

        #region Metadata Part-Properties

        [MetadataProperty(DefaultValue = Enumerations.Country.All)]
        public override ComparableEnum<Enumerations.Country> Country
        {
            get { return Enumerations.Country.All; }
            set { }
        }

        [CanBeNull]
        public FunctionSet FunctionSet
        {
            // No factory is passed to GetChild here, and the property is marked CanBeNull, so
            // callers have to handle a null FunctionSet. The three string properties below name
            // the function set by key instead.
            get { return GetChild<FunctionSet>("FunctionSet"); }
            set { SetChild(value, "FunctionSet"); }
        }

        [MetadataProperty]
        public string FunctionSetPartnerId
        {
            get { return GetValue<string>("FunctionSetPartnerId"); }
            set { this["FunctionSetPartnerId"] = value; }
        }

        /// <summary>
        ///     Package of the FunctionSet that is used to create the multi data edit.
        /// </summary>
        [MetadataProperty]
        public string FunctionSetPackageId
        {
            get { return GetValue<string>("FunctionSetPackageId"); }
            set { this["FunctionSetPackageId"] = value; }
        }

        /// <summary>
        ///     Name of the FunctionSet that will is used to create the multi data edit.
        /// </summary>
        [MetadataProperty]
        public string FunctionSetName
        {
            get { return GetValue<string>("FunctionSetName"); }
            set { this["FunctionSetName"] = value; }
        }

        public string FunctionSetFullName
        {
            get
            {
                // This follows the DataRecordFullName rule: "" unless name, partner id and package
                // id are all non-empty.
                if (String.IsNullOrEmpty(FunctionSetName) || String.IsNullOrEmpty(FunctionSetPartnerId) ||
                    String.IsNullOrEmpty(FunctionSetPackageId))
                {
                    return "";
                }
                return Formatting.BuildMetadataSolutionKey(FunctionSetName, FunctionSetPartnerId, FunctionSetPackageId);
            }
        }

        [MetadataProperty(IsLocalizable = true)]
        public MultiDataEditPartTemplates Templates
        {
            get { return GetChild("Templates", () => new MultiDataEditPartTemplates()); }
            set { SetChild(value, "Templates"); }
        }

        /// <summary>
        /// CopyOnly is declared as the metadata default. The getter itself only reads the stored
        /// entry.
        /// </summary>
        [MetadataProperty(DefaultValue = Enumerations.ClipboardFunctionalityTableEnum.CopyOnly)]
        public Enumerations.ClipboardFunctionalityTableEnum ClipboardFunctionality
        {
            get { return GetValue<Enumerations.ClipboardFunctionalityTableEnum>("ClipboardFunctionality"); }
            set { this["ClipboardFunctionality"] = value; }
        }

        /// <summary>
        /// DoLeftJoin has no MetadataProperty attribute, though it is stored under its own key like
        /// the others.
        /// </summary>
        public bool DoLeftJoin
        {
            get { return GetValue<bool>("DoLeftJoin"); }
            set { this["DoLeftJoin"] = value; }
        }

        [MetadataProperty]
        public string TemplateSelectorField
        {
            get { return GetValue<string>("TemplateSelectorField"); }
            set { this["TemplateSelectorField"] = value; }
        }

        [MetadataProperty]
        public string DataClassFilterValues
        {
            get { return GetValue<string>("DataClassFilterValues"); }
            set { this["DataClassFilterValues"] = value; }
        }

        #endregion

        public override void Validate()
        {
            // DataPart's list runs first, so its failures throw before any of the checks below.
            // Validate("Templates") validates each template in full.
            base.Validate();

            Validate("LicenseApplication");
            Validate("LicenseOptionFlags");
            Validate("PrimaryKey1");
            Validate("PrimaryKey2");
            Validate("PrimaryKey3");
            Validate("SageLicenseApplication");
            Validate("SageLicenseOptionFlags");
            Validate("Templates");
            Validate("TemplateSelectorField");
        }

        /// <summary>
        ///     Validates the entire THIS object and returns a SortedList with all exceptions that occured in all tables and in all properties of all tables.
        /// </summary>
        /// <returns>SortedList with 0-n items (name of the table or property and according Exceptions)</returns>
        public override System.Collections.Generic.SortedList<string, ValidationException> EvalValidate()
        {
            // Templates are not passed through EvalValidate(result, name) like the other entries.
            // They go through ExecuteEvalValidateForList with the collection itself.
            var result = base.EvalValidate();

            EvalValidate(result, "LicenseApplication");
            EvalValidate(result, "LicenseOptionFlags");
            EvalValidate(result, "PrimaryKey1");
            EvalValidate(result, "PrimaryKey2");
            EvalValidate(result, "PrimaryKey3");
            EvalValidate(result, "SageLicenseApplication");
            EvalValidate(result, "SageLicenseOptionFlags");
            EvalValidate(result, "TemplateSelectorField");
            this.ExecuteEvalValidateForList(result, "Templates", Templates);

            return result;
        }

        public override void Validate(string propertyName)
        {
            // This is the same guard as in DataPart. With AppendToPackageId set, the primary keys,
            // the selector and the templates are all skipped unless they appear in
            // GetPropertiesForAppending.
            if (!String.IsNullOrEmpty(AppendToPackageId) && !GetPropertiesForAppending().Contains(propertyName))
            {
                return;
            }

            base.Validate(propertyName);

            switch (propertyName)
            {
                case "PrimaryKey1":
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey1, 0, 9);
                    break;
                case "PrimaryKey2":
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey2, 0, 9);
                    break;
                // ** EXPLANATION: **
                // We go with "0 to 9" and not with "1 to 9" as with the global query settings. We don't want to allow to configure
                // UPS for PK3 when PK1 and PK2 are disabled. This way we can keep that "logic" where the query settings does not. 
                case "PrimaryKey3":
                    ValidationHelper.ValidateRange(propertyName, PrimaryKey3, 0, 9);
                    break;
                case "TemplateSelectorField":
                    // A selector is needed only when there is more than one template. With Count 1
                    // nothing is checked. With Count 2, TemplateSelectorField must be filled and
                    // each template checks its TemplateSelectorValue.
                    if (Templates != null && Templates.Count > 1)
                    {
                        ValidationHelper.NullValidation(propertyName, TemplateSelectorField);
                        Templates.ForEach(p => p.Validate("TemplateSelectorValue", true));
                    }
                    break;
                case "Templates":
                    // The null-conditional call does nothing when Templates is null.
                    Templates?.ForEach(p => p.Validate());
                    break;
            }
        }

        public override string ToString()
        {
            // This uses the DataPart format, with the type name changed to MultiDataEditPart.
            return string.Format("MultiDataEditPart: PartnerId={0}, PackageId={1}, Name={2}", PartnerId, PackageId, Name);
        }
    }
}

/*
 * Stores report metadata as named values and child objects in the base element, reading them with
 * GetValue and GetChild and writing them through the indexer and SetChild under keys equal to the
 * property names. Two derived properties join a name, partner id and package id into one key
 * through Formatting.BuildMetadataSolutionKey. Validation runs through the single Validate(string)
 * switch: Validate() calls it for a fixed list of names, EvalValidate passes the same names to the
 * base's collecting overload, and the insert and update hooks call it for ReportData after the
 * base hooks.
 */
using Renlarex.Core.Data;
using Renlarex.Shared;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Utilities;
using System;
using System.Collections.Generic;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Report metadata part: main and sub data sources, selection part, report binary, translations
    /// and follow-up handler.
    /// </summary>
    [Serializable, MetadataType]
    public class ReportPart: Part
    {
        public ReportPart()
            : base()
        {
            // New parts default to Report type, common report and not shown in menus; the
            // container constructor keeps stored values instead.
            Fill("Type",Enumerations.PartType.Report); 
            Fill("ReportType", Enumerations.ReportPartType.CommonReport);
            Fill("IsAvailableForMenu", false);
        }

        public ReportPart(IDataContainerElement container)
            : base(container)
        { }

        /// <summary>
        /// Not marked MetadataProperty, unlike the three MainDataSource strings below;
        /// MainDataSourceFullName is built only from those strings and never reads this child.
        /// </summary>
        public DataSource MainDataSource
        {
            get
            {
                // No factory is passed, so this returns whatever GetChild yields for an unset
                // child rather than a new DataSource.
                return GetChild<DataSource>("MainDataSource");
            }
            set
            {
                SetChild<DataSource>(value, "MainDataSource");
            }
        }

        /// <summary>
        /// This and the next two strings are read back by MainDataSourceFullName and by the
        /// MainDataSource cases of Validate(string).
        /// </summary>
        [MetadataProperty]
        public String MainDataSourcePartnerId
        {
            get { return GetValue<String>("MainDataSourcePartnerId"); }
            set { this["MainDataSourcePartnerId"] = value; }
        }

        [MetadataProperty]
        public String MainDataSourcePackageId
        {
            get { return GetValue<String>("MainDataSourcePackageId"); }
            set { this["MainDataSourcePackageId"] = value; }
        }

        [MetadataProperty]
        public String MainDataSourceName
        {
            get { return GetValue<String>("MainDataSourceName"); }
            set { this["MainDataSourceName"] = value; }
        }

        /// <summary>
        /// Key is built only when name, partner and package are all non-empty; otherwise an empty
        /// string is returned, never null.
        /// </summary>
        public string MainDataSourceFullName
        {
            get 
            {
                // All three must be non-empty: with name "Orders" and partner "P1" set but package
                // id null, the method returns "" and not a partial key.
                if (!String.IsNullOrEmpty(MainDataSourceName) && !String.IsNullOrEmpty(MainDataSourcePartnerId) && !String.IsNullOrEmpty(MainDataSourcePackageId))
                {
                    // Arguments go in the order name, partner, package, which differs from the
                    // order the properties are declared; the format of the result is decided by
                    // BuildMetadataSolutionKey.
                    return Formatting.BuildMetadataSolutionKey(MainDataSourceName, MainDataSourcePartnerId, MainDataSourcePackageId);
                }

                return "";
            }
        }

        [MetadataProperty]
        public DataSourceReferences SubDataSourceReferences
        {
            get
            {
                // Getter creates an empty reference list on first access instead of returning
                // null.
                return GetChild<DataSourceReferences>("SubDataSourceReferences", () => new DataSourceReferences());
            }
            set
            {
                SetChild<DataSourceReferences>(value, "SubDataSourceReferences");
            }
        }

        [MetadataProperty]
        public DataSources SubDataSources
        {
            get
            {
                // Unlike SubDataSourceReferences, no factory is given here, so this may be null
                // when unset.
                return GetChild<DataSources>("SubDataSources");
            }
            set
            {
                SetChild<DataSources>(value, "SubDataSources");
            }
        }

        /// <summary>
        /// The declared default of false matches the value the parameterless constructor fills in.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool IsAvailableForMenu
        {
            get { return GetValue<bool>("IsAvailableForMenu"); }
            set { this["IsAvailableForMenu"] = value; }
        }     

        [MetadataProperty]
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Berichtstyp")]
        public ComparableEnum<ReportPartType> ReportType
        {
            // GetValue returns the raw ReportPartType; for this to compile, an implicit conversion
            // must wrap it into ComparableEnum on the way out.
            get { return GetValue<ReportPartType>("ReportType"); }
            // Stores the underlying enum value, not the ComparableEnum wrapper, so GetValue reads
            // it back as ReportPartType.
            set { this["ReportType"] = value.Value; }
        }

        /// <summary>
        /// Validate(string) has no ReportSubType case, so this property only gets whatever check
        /// base.Validate applies to its name.
        /// </summary>
        [MetadataProperty]
        [SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = false, Label = "Berichtssubtyp")]
        public ComparableEnum<ReportPartSubType> ReportSubType
        {
            get { return GetValue<ReportPartSubType>("ReportSubType"); }
            // Stores the unwrapped enum, as ReportType does, so the getter's
            // GetValue<ReportPartType> reads back the same type.
            set { this["ReportSubType"] = value.Value; }
        }

        /// <summary>
        /// This and AppendToPackageId get only length checks in Validate(string), with limits 10
        /// and 20.
        /// </summary>
        [MetadataProperty]
        public string AppendToPartnerId
        {
            get { return GetValue<string>("AppendToPartnerId"); }
            set { this["AppendToPartnerId"] = value; }
        }

        [MetadataProperty]
        public string AppendToPackageId
        {
            get { return GetValue<string>("AppendToPackageId"); }
            set { this["AppendToPackageId"] = value; }
        }

        /// <summary>
        /// These three strings feed SelectionPartFullName and are independent of the SelectionPart
        /// child below.
        /// </summary>
        [MetadataProperty]
        public string SelectionPartPartnerId
        {
            get { return GetValue<string>("SelectionPartPartnerId"); }
            set { this["SelectionPartPartnerId"] = value; }
        }

        [MetadataProperty]
        public string SelectionPartPackageId
        {
            get { return GetValue<string>("SelectionPartPackageId"); }
            set { this["SelectionPartPackageId"] = value; }
        }

        [MetadataProperty]
        public String SelectionPartName
        {
            get { return GetValue<String>("SelectionPartName"); }
            set { this["SelectionPartName"] = value; }
        }

        /// <summary>
        /// Same all-or-nothing rule as MainDataSourceFullName: empty unless all three parts are
        /// set.
        /// </summary>
        public string SelectionPartFullName
        {
            get
            {
                if (!String.IsNullOrEmpty(SelectionPartName) && !String.IsNullOrEmpty(SelectionPartPartnerId) && !String.IsNullOrEmpty(SelectionPartPackageId))
                {
                    return Formatting.BuildMetadataSolutionKey(SelectionPartName, SelectionPartPartnerId, SelectionPartPackageId);
                }

                return "";
            }
        }

        /// <summary>
        /// No factory here either, so an unset selection part is not created on read.
        /// </summary>
        public SelectionPart SelectionPart
        {
            get { return GetChild<SelectionPart>("SelectionPart"); }
            set { SetChild<SelectionPart>(value, "SelectionPart"); }
        }

        /// <summary>
        /// Only the ReportData check reached through OnBeforeInsert and OnBeforeUpdate applies to
        /// this value; Validate(string) has no case of its own for it.
        /// </summary>
        [MetadataProperty()]
        public Byte[] ReportData
        {
            get { return GetValue<Byte[]>("ReportData"); }
            set { this["ReportData"] = value; }
        }

        [MetadataProperty(IsLocalizable = true)]
        public KeyValuePairStringList Translations
        {
            get
            {
                // The factory gives a new empty list when none is stored, so callers can add
                // entries without a null check.
                return GetChild<KeyValuePairStringList>("Translations", () => new KeyValuePairStringList());
            }
            set
            {
                SetChild<KeyValuePairStringList>(value, "Translations");
            }
        }

        /// <summary>
        /// Validated together with FollowUpClassName through ValidateAssemblyAndClass, so changing
        /// one can change whether the other passes.
        /// </summary>
        [MetadataProperty]
        public string FollowUpAssemblyName
        {
            get { return GetValue<string>("FollowUpAssemblyName"); }
            set { this["FollowUpAssemblyName"] = value; }
        }

        [MetadataProperty]
        public string FollowUpClassName
        {
            get { return GetValue<string>("FollowUpClassName"); }
            set { this["FollowUpClassName"] = value; }
        }

        /// <summary>
        /// Marked localizable but has no case in Validate(string), so only the base check for its
        /// name applies.
        /// </summary>
        [MetadataProperty(IsLocalizable = true)]
        public String FollowUpQuestion
        {
            get { return GetValue<String>("FollowUpQuestion"); }
            set { this["FollowUpQuestion"] = value; }
        }

        /// <summary>
        /// Checked only for length, at most 100, with no null check.
        /// </summary>
        [MetadataProperty]
        public String PermissionPathDesktop
        {
            get { return GetValue<String>("PermissionPathDesktop"); }
            set { this["PermissionPathDesktop"] = value; }
        }

        /// <summary>
        /// Report data is checked only on insert and update, not in Validate(); no ReportData case
        /// exists in this class, so the check comes from the base.
        /// </summary>
        public override void OnBeforeInsert()
        {
            base.OnBeforeInsert();

            // Runs after the base hook, so a base failure that throws stops the insert before the
            // report data is checked.
            Validate("ReportData");
        }

        public override void OnBeforeUpdate()
        {
            base.OnBeforeUpdate();

            // Same order as on insert: base update checks first, then report data.
            Validate("ReportData");
        }

        /// <summary>
        /// Must list the same properties as EvalValidate so both paths report the same errors;
        /// ReportType and the selection part fields are not listed, so their cases run only when
        /// validated by name.
        /// </summary>
        public override void Validate()
        {
            // Checks run in this order and each goes through Validate(string); a check that throws
            // ends the call, so only the first failing property is reported.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            // Listed, but Validate(string) skips the base check for "Type" and its own case is
            // empty, so this call checks nothing.
            Validate("Type");
            Validate("GroupName");
            Validate("IsAvailableForMenu");
            Validate("Country");
            Validate("MainDataSourcePartnerId");
            Validate("MainDataSourcePackageId");
            Validate("MainDataSourceName");
            Validate("FollowUpAssemblyName");
            Validate("FollowUpClassName");
            Validate("PermissionPathDesktop");
            Validate("AppendToPartnerId");
            Validate("AppendToPackageId");
            // The four license names have no case in the switch, so only base.Validate checks
            // them.
            Validate("LicenseApplication");
            Validate("LicenseOptionFlags");
            Validate("SageLicenseApplication");
            Validate("SageLicenseOptionFlags");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Starts from the base's results and adds to the same sorted list, so base and local
            // errors come back together.
            var outputList = base.EvalValidate();

            EvalValidate(outputList, "PartnerId");
            EvalValidate(outputList, "PackageId");
            EvalValidate(outputList, "Name");
            EvalValidate(outputList, "Title");
            // Kept in step with Validate(); this list and that one name the same properties in the
            // same order.
            EvalValidate(outputList, "Type");
            EvalValidate(outputList, "GroupName");
            EvalValidate(outputList, "IsAvailableForMenu");
            EvalValidate(outputList, "Country");
            EvalValidate(outputList, "MainDataSourcePartnerId");
            EvalValidate(outputList, "MainDataSourcePackageId");
            EvalValidate(outputList, "MainDataSourceName");
            EvalValidate(outputList, "FollowUpAssemblyName");
            EvalValidate(outputList, "FollowUpClassName");
            EvalValidate(outputList, "PermissionPathDesktop");
            EvalValidate(outputList, "AppendToPartnerId");
            EvalValidate(outputList, "AppendToPackageId");
            EvalValidate(outputList, "LicenseApplication");
            EvalValidate(outputList, "LicenseOptionFlags");
            EvalValidate(outputList, "SageLicenseApplication");
            EvalValidate(outputList, "SageLicenseOptionFlags");

            return outputList;
        }

        /// <summary>
        /// "Type" skips the base check, so the stored part type is never validated here.
        /// </summary>
        public override void Validate(string propertyName)
        {
            if (propertyName != "Type")
            {
                base.Validate(propertyName);
            }

            // The switch runs after the base check, so a property with a case here gets both the
            // base check and these local ones.
            switch (propertyName)
            {
                case "PackageId":
                    // PackageId must be non-null, at most 20 characters and pass ValidateName; a
                    // 21-character id fails the length check.
                    ValidationHelper.NullValidation(propertyName, PackageId);
                    ValidationHelper.StringLengthValidation(propertyName, PackageId, 20);
                    ValidationHelper.ValidateName(propertyName, PackageId, true);
                    break;
                case "PartnerId":
                    ValidationHelper.NullValidation(propertyName, PartnerId);
                    // PartnerId allows at most 10 characters and, unlike PackageId, gets no
                    // ValidateName check.
                    ValidationHelper.StringLengthValidation(propertyName, PartnerId, 10);
                    break;
                case "Name":
                    ValidationHelper.ValidateName(propertyName, Name, true);
                    break;
                case "Title":
                    ValidationHelper.NullValidation(propertyName, Title);
                    // Title must be present and at most 70 characters.
                    ValidationHelper.StringLengthValidation(propertyName, Title, 70);
                    break;
                // Undefined counts as missing, so it raises a null error rather than a range
                // error.
                case "ReportType":
                    if (ReportType == ReportPartType.Undefined)
                        throw new ValidationNullException(propertyName);
                    break;
                case "GroupName":
                    ValidationHelper.ValidateName(propertyName, GroupName, true);
                    break;
                case "IsAvailableForMenu":
                    break;
                case "Country":
                    // Country.None is treated as no country and raises a null error.
                    if (Country == Enumerations.Country.None)
                        throw new ValidationNullException(propertyName);
                    break;
                // Errors are reported under "DataSourcePartnerId", not the property name, so
                // callers matching on names must use that label.
                case "MainDataSourcePartnerId":
                    ValidationHelper.NullValidation("DataSourcePartnerId", MainDataSourcePartnerId);
                    // Limits come from MetadataConstants rather than literals, so changing them
                    // there changes this check.
                    ValidationHelper.StringLengthValidation("DataSourcePartnerId", MainDataSourcePartnerId, MetadataConstants.MaxDataSourcePartnerId);
                    break;
                case "MainDataSourcePackageId":
                    ValidationHelper.NullValidation("DataSourcePackageId", MainDataSourcePackageId);
                    ValidationHelper.StringLengthValidation("DataSourcePackageId", MainDataSourcePackageId, MetadataConstants.MaxDataSourcePackageId);
                    break;
                case "MainDataSourceName":
                    // The label "DataSourceName" is used here, matching the other two main data
                    // source cases.
                    ValidationHelper.ValidateName("DataSourceName", MainDataSourceName, true);
                    break;
                // Selection part fields are optional: only length is checked, and only when a
                // value is present.
                case "SelectionPartPartnerId":
                    if (!String.IsNullOrEmpty(SelectionPartPartnerId))
                        ValidationHelper.StringLengthValidation(propertyName, SelectionPartPartnerId, 10);
                    break;
                case "SelectionPartPackageId":
                    if (!String.IsNullOrEmpty(SelectionPartPackageId))
                        ValidationHelper.StringLengthValidation(propertyName, SelectionPartPackageId, 20);
                    break;
                case "SelectionPartName":
                    if (!String.IsNullOrEmpty(SelectionPartName))
                        ValidationHelper.StringLengthValidation(propertyName, SelectionPartName, 50);
                    break;
                // Both names are validated together and the error is tied to
                // "FollowUpAssemblyName" whichever property triggered it.
                case "FollowUpAssemblyName":
                case "FollowUpClassName":
                    // Both labels are passed, so ValidateAssemblyAndClass can judge the pair as a
                    // whole.
                    ValidationHelper.ValidateAssemblyAndClass("FollowUpAssemblyName", FollowUpAssemblyName, "FollowUpClassName", FollowUpClassName);
                    break;
                // Empty on purpose alongside the skipped base check, so "Type" passes both steps
                // untouched.
                case "Type":
                        break;
                case "PermissionPathDesktop":
                    // No null check, so an unset permission path passes whenever the length check
                    // accepts it.
                    ValidationHelper.StringLengthValidation("PermissionPathDesktop", PermissionPathDesktop, 100);
                    break;
                // No null check, so an empty append target passes when the length check accepts
                // it.
                case "AppendToPartnerId":
                    ValidationHelper.StringLengthValidation("AppendToPartnerId", AppendToPartnerId, 10);
                    break;
                case "AppendToPackageId":
                    // Same 20-character limit as PackageId.
                    ValidationHelper.StringLengthValidation("AppendToPackageId", AppendToPackageId, 20);
                    break;
            }
        }

        public override string ToString()
        {
            // KeyValue comes from the base element, so the printed key follows whatever key
            // elements the base uses.
            return string.Format("ReportPart: Name={0}, KeyValue={1}", Name, KeyValue);
        }
    }
}

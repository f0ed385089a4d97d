/*
 * Holds a data-bound part's metadata and checks it. Scalar properties read and write named entries
 * through GetValue and the indexer. Child collections such as field groups, macros and data
 * classes are fetched with GetChild and replaced with SetChild. A part binds to either a data
 * record or a data structure, each named by a partner id, a package id and a name. The full-name
 * properties and DataObjectType depend on which of those triples is complete, and Validate(string)
 * rejects a part that fills both. Validate() calls Validate(string) once per property, while
 * EvalValidate passes the same property names into a shared sorted result list.
 */
using System;
using System.Collections.Generic;
using JetBrains.Annotations;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.Utilities;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Abstract base for record- or structure-bound parts. Subclasses pick one of the protected
    /// constructors, and the capacity pair or the container is passed to Part unchanged.
    /// </summary>
    [Serializable]
    [MetadataType]
    public abstract class DataPart : Part
    {
        protected DataPart()
        {
        }

        protected DataPart(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        // ReSharper disable once AssignNullToNotNullAttribute
        protected DataPart(IDataContainerElement container)
            : base(container)
        {
        }

        #region Metadata Part-Properties
        /// <summary>
        ///     Appends this part to the specified part.
        /// </summary>
        [MetadataProperty]
        public string AppendToPartnerId
        {
            // Together with AppendToPackageId this names the part that this one is appended to. A
            // non-empty AppendToPackageId makes Validate(string) skip every property that
            // GetPropertiesForAppending does not list.
            get { return GetValue<string>("AppendToPartnerId"); }
            set { this["AppendToPartnerId"] = value; }
        }

        /// <summary>
        ///     Appends this part to the specified part.
        /// </summary>
        [MetadataProperty]
        public string AppendToPackageId
        {
            get { return GetValue<string>("AppendToPackageId"); }
            set { this["AppendToPackageId"] = value; }
        }

        /// <summary>
        /// DataRecordPartnerId, DataRecordPackageId and DataRecordName form one key triple.
        /// Validate(string) requires each value when its DataStructure counterpart is empty, and
        /// rejects it when the counterpart is set.
        /// </summary>
        [MetadataProperty]
        public string DataRecordPartnerId
        {
            get { return GetValue<string>("DataRecordPartnerId"); }
            set { this["DataRecordPartnerId"] = value; }
        }

        [MetadataProperty]
        public string DataRecordPackageId
        {
            get { return GetValue<string>("DataRecordPackageId"); }
            set { this["DataRecordPackageId"] = value; }
        }

        [MetadataProperty]
        public string DataRecordName
        {
            get { return GetValue<string>("DataRecordName"); }
            set { this["DataRecordName"] = value; }
        }

        /// <summary>
        /// This property and the four history-table strings below carry no MetadataProperty
        /// attribute. They are still stored under their own keys, the same way as the attributed
        /// properties, and nothing in this class validates them.
        /// </summary>
        public string DataRecordTitle
        {
            get { return GetValue<string>("DataRecordTitle"); }
            set { this["DataRecordTitle"] = value; }
        }

        public string DataRecordFullName
        {
            get
            {
                // All three values must be non-empty. For example, a name and a partner id with an
                // empty package id give "", which DataFullName then passes over.
                if (String.IsNullOrEmpty(DataRecordName) || String.IsNullOrEmpty(DataRecordPartnerId) ||
                    String.IsNullOrEmpty(DataRecordPackageId))
                {
                    return "";
                }
                // Arguments go in the order name, partner id, package id. DataStructureFullName
                // and FunctionSetFullName use the same order.
                return Formatting.BuildMetadataSolutionKey(DataRecordName, DataRecordPartnerId, DataRecordPackageId);
            }
        }

        public string ClassNameForHistoryTable1
        {
            get { return GetValue<string>("ClassNameForHistoryTable1"); }
            set { this["ClassNameForHistoryTable1"] = value; }
        }

        public string ClassNameForHistoryTable2
        {
            get { return GetValue<string>("ClassNameForHistoryTable2"); }
            set { this["ClassNameForHistoryTable2"] = value; }
        }

        public string ClassKeysForHistoryTable1
        {
            get { return GetValue<string>("ClassKeysForHistoryTable1"); }
            set { this["ClassKeysForHistoryTable1"] = value; }
        }

        public string ClassKeysForHistoryTable2
        {
            get { return GetValue<string>("ClassKeysForHistoryTable2"); }
            set { this["ClassKeysForHistoryTable2"] = value; }
        }

        /// <summary>
        ///     Partner of the DataStructure that is used to create the DataPart.
        /// </summary>
        [MetadataProperty]
        public string DataStructurePartnerId
        {
            get { return GetValue<string>("DataStructurePartnerId"); }
            set { this["DataStructurePartnerId"] = value; }
        }

        /// <summary>
        ///     Package of the DataStructure that is used to create the DataPart.
        /// </summary>
        [MetadataProperty]
        public string DataStructurePackageId
        {
            get { return GetValue<string>("DataStructurePackageId"); }
            set { this["DataStructurePackageId"] = value; }
        }

        /// <summary>
        ///     Name of the DataStructure that will is used to create the DataPart.
        /// </summary>
        [MetadataProperty]
        public string DataStructureName
        {
            get { return GetValue<string>("DataStructureName"); }
            set { this["DataStructureName"] = value; }
        }

        public string DataStructureFullName
        {
            get
            {
                // This uses the same all-or-nothing rule as DataRecordFullName: if any of the
                // three structure values is empty, the result is "".
                if (String.IsNullOrEmpty(DataStructureName) || String.IsNullOrEmpty(DataStructurePartnerId) ||
                    String.IsNullOrEmpty(DataStructurePackageId))
                {
                    return "";
                }
                return Formatting.BuildMetadataSolutionKey(DataStructureName, DataStructurePartnerId,
                    DataStructurePackageId);
            }
        }

        /// <summary>
        /// DataPartnerId, DataPackageId and DataName read and write the same keys as the
        /// DataStructure triple. Writing through them therefore changes DataStructureFullName,
        /// DataObjectType and the DataStructure checks in Validate(string).
        /// </summary>
        [MetadataProperty]
        public string DataPartnerId
        {
            get { return GetValue<string>("DataStructurePartnerId"); }
            set { this["DataStructurePartnerId"] = value; }
        }

        [MetadataProperty]
        public string DataPackageId
        {
            get { return GetValue<string>("DataStructurePackageId"); }
            set { this["DataStructurePackageId"] = value; }
        }

        [MetadataProperty]
        public string DataName
        {
            get { return GetValue<string>("DataStructureName"); }
            set { this["DataStructureName"] = value; }
        }

        public string DataFullName
        {
            get
            {
                // ReSharper disable once ConvertIfStatementToReturnStatement
                if (String.IsNullOrEmpty(DataStructureFullName))
                {
                    return DataRecordFullName;
                }
                return DataStructureFullName;
            }
        }

        public bool EditOnlyExistingData
        {
            get { return GetValue<bool>("EditOnlyExistingData"); }
            set { this["EditOnlyExistingData"] = value; }
        }

        /// <summary>
        /// DataRecord is 0 and DataStructure is 1 by position, None is -1, and the numbered members
        /// run from 2 to 4. DataObjectType returns only DataRecord or DataStructure.
        /// </summary>
        public enum DataObjectTypeEnum
        {
            DataRecord,
            DataStructure,
            // Names of another version (024).
            None = -1,
            M = 2,
            S = 3,
            DatafieldDirectory = 4
        }

        public DataObjectTypeEnum DataObjectType
        {
            get
            {
                // ReSharper disable once ConvertIfStatementToReturnStatement
                if (String.IsNullOrEmpty(DataStructureFullName))
                {
                    return DataObjectTypeEnum.DataRecord;
                }
                return DataObjectTypeEnum.DataStructure;
            }
        }

        /// <summary>
        /// DataPart never validates the three numeric keys or the key field names.
        /// MultiDataEditPart adds a 0-to-9 range check for PrimaryKey1 through PrimaryKey3.
        /// </summary>
        [MetadataProperty]
        public int PrimaryKey1
        {
            get { return GetValue<int>("PrimaryKey1"); }
            set { this["PrimaryKey1"] = value; }
        }

        [MetadataProperty]
        public int PrimaryKey2
        {
            get { return GetValue<int>("PrimaryKey2"); }
            set { this["PrimaryKey2"] = value; }
        }

        [MetadataProperty]
        public int PrimaryKey3
        {
            get { return GetValue<int>("PrimaryKey3"); }
            set { this["PrimaryKey3"] = value; }
        }

        [MetadataProperty]
        public string PrimaryKeyField1
        {
            get { return GetValue<string>("PrimaryKeyField1"); }
            set { this["PrimaryKeyField1"] = value; }
        }

        [MetadataProperty]
        public string PrimaryKeyField2
        {
            get { return GetValue<string>("PrimaryKeyField2"); }
            set { this["PrimaryKeyField2"] = value; }
        }

        [MetadataProperty]
        public string PrimaryKeyField3
        {
            get { return GetValue<string>("PrimaryKeyField3"); }
            set { this["PrimaryKeyField3"] = value; }
        }

        [MetadataProperty(IsLocalizable = true)]
        public DataPartFieldGroups FieldGroups
        {
            // The factory given to GetChild builds an empty DataPartFieldGroups. Each macro hook
            // and DataClasses below follow the same pattern, each under a child key equal to its
            // property name.
            get { return GetChild("FieldGroups", () => new DataPartFieldGroups()); }
            set { SetChild(value, "FieldGroups"); }
        }

        [MetadataProperty]
        public Macros OnCurrent
        {
            // OnCurrent, AfterCancel, OnClosePart and the Before/After update, delete and insert
            // hooks are separate Macros children. Replacing one through its setter does not touch
            // the others.
            get { return GetChild("OnCurrent", () => new Macros()); }
            set { SetChild(value, "OnCurrent"); }
        }

        [MetadataProperty]
        public Macros AfterCancel
        {
            get { return GetChild("AfterCancel", () => new Macros()); }
            set { SetChild(value, "AfterCancel"); }
        }

        [MetadataProperty]
        public Macros OnClosePart
        {
            get { return GetChild("OnClosePart", () => new Macros()); }
            set { SetChild(value, "OnClosePart"); }
        }

        [MetadataProperty]
        public DataClasses DataClasses
        {
            get { return GetChild("DataClasses", () => new DataClasses()); }
            set { SetChild(value, "DataClasses"); }
        }

        /// <summary>
        /// DataCopyOptions is not marked MetadataProperty, but it is stored as a child in the same
        /// way as the marked children.
        /// </summary>
        public DataCopyOptions DataCopyOptions
        {
            get { return GetChild("DataCopyOptions", () => new DataCopyOptions()); }
            set { SetChild(value, "DataCopyOptions"); }
        }

        /// <summary>
        /// Unlike the other properties, this one keeps its value in an ordinary backing field
        /// instead of a keyed entry, so GetValue and the indexer never see it.
        /// </summary>
        public bool HasUserDefinedFields { get; set; }

        [MetadataProperty]
        public Macros BeforeUpdate
        {
            get { return GetChild("BeforeUpdate", () => new Macros()); }
            set { SetChild(value, "BeforeUpdate"); }
        }

        [MetadataProperty]
        public Macros BeforeDelete
        {
            get { return GetChild("BeforeDelete", () => new Macros()); }
            set { SetChild(value, "BeforeDelete"); }
        }

        [MetadataProperty]
        public Macros AfterInsert
        {
            get { return GetChild("AfterInsert", () => new Macros()); }
            set { SetChild(value, "AfterInsert"); }
        }

        [MetadataProperty]
        public Macros AfterUpdate
        {
            get { return GetChild("AfterUpdate", () => new Macros()); }
            set { SetChild(value, "AfterUpdate"); }
        }

        [MetadataProperty]
        public Macros AfterDelete
        {
            get { return GetChild("AfterDelete", () => new Macros()); }
            set { SetChild(value, "AfterDelete"); }
        }

        #endregion

        /// <summary>
        /// Each call throws on the first failing property, so later properties in the list go
        /// unchecked. Validate() and EvalValidate list the same names in the same order, and the
        /// two lists have to be edited together.
        /// </summary>
        public override void Validate()
        {
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
            Validate("AppendToPartnerId");
            Validate("AppendToPackageId");
            Validate("GroupName");
            Validate("Type");

            // Both triples are listed. For each property, the switch in Validate(string) decides
            // whether the value must be filled or must be empty, based on its counterpart in the
            // other triple.
            Validate("DataRecordPartnerId");
            Validate("DataRecordPackageId");
            Validate("DataRecordName");

            Validate("DataStructurePartnerId");
            Validate("DataStructurePackageId");
            Validate("DataStructureName");

            // Only the names are listed here. The 80-to-760 and 80-to-300 range rules live in
            // Validate(string).
            Validate("Height");
            Validate("MinimumHeight");
        }

        /// <summary>
        ///     Validates the entire THIS object and returns a SortedList with all exceptions that occured in all tables and in all properties of all tables.
        /// </summary>
        /// <returns>SortedList with 0-n items (name of the table or property and according Exceptions)</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Property entries are added on top of the result that Part already produced, so both
            // levels share one list.
            var result = base.EvalValidate();

            EvalValidate(result, "PartnerId");
            EvalValidate(result, "PackageId");
            EvalValidate(result, "Name");
            EvalValidate(result, "Title");
            EvalValidate(result, "AppendToPartnerId");
            EvalValidate(result, "AppendToPackageId");
            EvalValidate(result, "GroupName");
            EvalValidate(result, "Type");

            EvalValidate(result, "DataRecordPartnerId");
            EvalValidate(result, "DataRecordPackageId");
            EvalValidate(result, "DataRecordName");

            EvalValidate(result, "DataStructurePartnerId");
            EvalValidate(result, "DataStructurePackageId");
            EvalValidate(result, "DataStructureName");

            EvalValidate(result, "Height");
            EvalValidate(result, "MinimumHeight");

            return result;
        }

        public override void Validate(string propertyName)
        {
            // When a part is appended, only the properties listed for appending are checked. For
            // example, with AppendToPackageId set, "Height" returns here unchecked, while
            // "AppendToPartnerId" still gets its 10-character check.
            if (!String.IsNullOrEmpty(AppendToPackageId) && !GetPropertiesForAppending().Contains(propertyName))
            {
                return;
            }

            // The base rules run before the type-specific switch, so an exception from Part is
            // raised first.
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "AppendToPartnerId":
                    ValidationHelper.StringLengthValidation(propertyName, AppendToPartnerId, 10);
                    break;
                case "AppendToPackageId":
                    ValidationHelper.StringLengthValidation(propertyName, AppendToPackageId, 20);
                    break;
                case "DataRecordPartnerId":
                    // With no structure partner id, the record partner id is required and limited
                    // to 10 characters. With a structure partner id set, any non-empty record
                    // partner id throws OnlyDataRecordOrDataStructureAllowed.
                    if (String.IsNullOrEmpty(DataStructurePartnerId))
                    {
                        ValidationHelper.NullValidation(propertyName, DataRecordPartnerId);
                        ValidationHelper.StringLengthValidation(propertyName, DataRecordPartnerId, 10);
                    }
                    else if (!String.IsNullOrEmpty(DataRecordPartnerId))
                    {
                        throw new ValidationException(propertyName, DataRecordPartnerId,
                            Resources.OnlyDataRecordOrDataStructureAllowed);
                    }
                    break;
                case "DataRecordPackageId":
                    // This is the same either-or rule applied to package ids, with a 20-character
                    // limit instead of 10.
                    if (String.IsNullOrEmpty(DataStructurePackageId))
                    {
                        ValidationHelper.NullValidation(propertyName, DataRecordPackageId);
                        ValidationHelper.StringLengthValidation(propertyName, DataRecordPackageId, 20);
                    }
                    else if (!String.IsNullOrEmpty(DataRecordPackageId))
                    {
                        throw new ValidationException(propertyName, DataRecordPackageId,
                            Resources.OnlyDataRecordOrDataStructureAllowed);
                    }
                    break;
                case "DataRecordName":
                    // Names go through ValidateName rather than a length check, but the same
                    // either-or rule against DataStructureName applies.
                    if (String.IsNullOrEmpty(DataStructureName))
                    {
                        ValidationHelper.NullValidation(propertyName, DataRecordName);
                        ValidationHelper.ValidateName(propertyName, DataRecordName, true);
                    }
                    else if (!String.IsNullOrEmpty(DataRecordName))
                    {
                        throw new ValidationException(propertyName, DataRecordName,
                            Resources.OnlyDataRecordOrDataStructureAllowed);
                    }
                    break;
                case "DataStructurePartnerId":
                    // These structure cases mirror the record cases. If both sides are empty, each
                    // reaches its NullValidation call. If both sides are filled, each throws
                    // OnlyDataRecordOrDataStructureAllowed.
                    if (String.IsNullOrEmpty(DataRecordPartnerId))
                    {
                        ValidationHelper.NullValidation(propertyName, DataStructurePartnerId);
                        ValidationHelper.StringLengthValidation(propertyName, DataStructurePartnerId, 10);
                    }
                    else if (!String.IsNullOrEmpty(DataStructurePartnerId))
                    {
                        throw new ValidationException(propertyName, DataStructurePartnerId,
                            Resources.OnlyDataRecordOrDataStructureAllowed);
                    }
                    break;
                case "DataStructurePackageId":
                    if (String.IsNullOrEmpty(DataRecordPackageId))
                    {
                        ValidationHelper.NullValidation(propertyName, DataStructurePackageId);
                        ValidationHelper.StringLengthValidation(propertyName, DataStructurePackageId, 20);
                    }
                    else if (!String.IsNullOrEmpty(DataStructurePackageId))
                    {
                        throw new ValidationException(propertyName, DataStructurePackageId,
                            Resources.OnlyDataRecordOrDataStructureAllowed);
                    }
                    break;
                case "DataStructureName":
                    if (String.IsNullOrEmpty(DataRecordName))
                    {
                        ValidationHelper.NullValidation(propertyName, DataStructureName);
                        ValidationHelper.ValidateName(propertyName, DataStructureName, true);
                    }
                    else if (!String.IsNullOrEmpty(DataStructureName))
                    {
                        throw new ValidationException(propertyName, DataStructureName,
                            Resources.OnlyDataRecordOrDataStructureAllowed);
                    }
                    break;
                case "Height":
                    // The negative check runs before the range check. The range 80 to 760 is
                    // inclusive at both ends: 80 and 760 pass, while 79 and 761 throw
                    // HeightRange_80_760.
                    ValidationHelper.ValidateNegativeValue(propertyName, Height);
                    if (Height < 80 || Height > 760)
                    {
                        throw new ValidationException(propertyName, Height, Resources.HeightRange_80_760);
                    }
                    break;
                case "MinimumHeight":
                    ValidationHelper.ValidateNegativeValue(propertyName, MinimumHeight);
                    // The range 80 to 300 is inclusive. The MultiDataEditPart default of 120
                    // passes, while 301 throws MinHeightRange_80_300.
                    if (MinimumHeight < 80 || MinimumHeight > 300)
                    {
                        throw new ValidationException(propertyName, MinimumHeight, Resources.MinHeightRange_80_300);
                    }
                    break;
            }
        }

        public override List<string> GetPropertiesForAppending()
        {
            // The two append keys are added to the base list, so an appended part still has its
            // append target ids validated.
            var list = base.GetPropertiesForAppending();
            list.Add("AppendToPartnerId");
            list.Add("AppendToPackageId");
            return list;
        }

        public override string ToString()
        {
            // The string shows only the identifying triple, for example "DataPart: PartnerId=A,
            // PackageId=B, Name=C".
            return string.Format("DataPart: PartnerId={0}, PackageId={1}, Name={2}", PartnerId, PackageId, Name);
        }
    }
}

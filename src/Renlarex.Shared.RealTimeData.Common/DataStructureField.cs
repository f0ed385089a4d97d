/*
 * Holds the metadata of one structure field: range and multiselect flags kept in the keyed value
 * store, plus a primary-key flag kept in a plain field outside that store and without a metadata
 * attribute. New instances default DataClassAutoValidation and IsTabStop to true, while instances
 * built over a container keep the loaded values. Validation checks that multiselect is used only
 * where allowed and that the data-reference service settings agree with each other and with
 * DataReferenceName.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class DataStructureField : DataFieldObjectBase
    {
        const int DefaultValuesCount = 1; // set the value that corresponds with numbers of added children in Initialize()

        bool _isPrimaryKey;

        public DataStructureField()
            : this(0, 0)
        {
        }

        public DataStructureField(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            Initialize();
        }

        public DataStructureField(IDataContainerElement container)
            : base(container)
        {
        }

        /// <summary>
        /// Runs only from the capacity constructor, so these defaults never overwrite values read
        /// from a container.
        /// </summary>
        private void Initialize()
        {
            Fill("DataClassAutoValidation", true);

            Fill("IsTabStop", true);
        }

        #region Properties

        [MetadataProperty]
        public bool IsFromTo
        {
            get { return GetValue<bool>("IsFromTo"); }
            set { this["IsFromTo"] = value; }
        }

        [MetadataProperty]
        public bool AllowMultiselect
        {
            get { return GetValue<bool>("AllowMultiselect"); }
            set { this["AllowMultiselect"] = value; }
        }

        public bool IsPrimaryKey
        {
            get { return _isPrimaryKey; }
            set { _isPrimaryKey = value; }
        }
        #endregion


        #region Overrides
        /// <summary>
        /// Checks the base first, then three named properties; validating
        /// DataReferenceServiceAssemblyName runs the shared case that also covers the class name
        /// and parameters.
        /// </summary>
        public override void Validate()
        {
            base.Validate();

            Validate("IsFromTo");
            Validate("AllowMultiselect");
            Validate("DataReferenceServiceAssemblyName");
        }

        public override System.Collections.Generic.SortedList<string, ValidationException> EvalValidate()
        {
            System.Collections.Generic.SortedList<string, ValidationException> exceptions = base.EvalValidate();

            EvalValidate(exceptions, "IsFromTo");
            EvalValidate(exceptions, "AllowMultiselect");
            EvalValidate(exceptions, "DataReferenceServiceAssemblyName");

            return exceptions;
        }

        /// <summary>
        /// With DoAppendTo set, properties outside GetPropertiesForAppending are skipped, base
        /// checks included.
        /// </summary>
        public override void Validate(string propertyName)
        {
            if (DoAppendTo)
            {
                if (!GetPropertiesForAppending().Contains(propertyName))
                {
                    return;
                }
            }

            base.Validate(propertyName);

            switch (propertyName)
            {
                // Multiselect is accepted only on a range field or on a field of type
                // DataClassKey; a non-range field of any other data type with AllowMultiselect set
                // throws.
                case "AllowMultiselect":
                    {
                        if (AllowMultiselect && !IsFromTo && DataType != Enumerations.DataTypeDataRecord.DataClassKey)
                        {
                            throw new ValidationException(propertyName, AllowMultiselect, Resources.Error_AllowMultiselectTrue);
                        }
                        break;
                    }
                // All three service properties share one check: the helper compares assembly,
                // class and parameters together, and a non-empty assembly name also requires
                // DataReferenceName, with that error reported under the assembly name.
                case "DataReferenceServiceAssemblyName":
                case "DataReferenceServiceClassName":
                case "DataReferenceServiceParameters":
                    {
                        ValidationHelper.ValidateAssemblyAndClassAndParameter(
                            "DataReferenceServiceAssemblyName", DataReferenceServiceAssemblyName,
                            "DataReferenceServiceClassName", DataReferenceServiceClassName,
                            "DataReferenceServiceParameters", DataReferenceServiceParameters);

                        if (!String.IsNullOrEmpty(DataReferenceServiceAssemblyName))
                        {
                            if (String.IsNullOrEmpty(DataReferenceName))
                            {
                                throw new ValidationException("DataReferenceServiceAssemblyName", DataReferenceServiceAssemblyName, Resources.Error_DataReferenceService);
                            }
                        }
                        break;
                    }
            }
        }

        public override string ToString()
        {
            return String.Format("DataStructureField: Name={0}, DataType={1}", Name, DataType);
        }
        #endregion
    }
}

/*
 * Describes a package entry that activates a function by name, with FunctionName as its only key
 * element. Both constructors register that key, and the setter signals each key change so anything
 * keyed on the name can follow. Validation requires the name to be present, no longer than
 * MetadataConstants.MaxNameLength and made of allowed name characters.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class FunctionSetActivation : PackageBase
    {
        /// <summary>
        /// One static array of key property names, passed to every instance.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "FunctionName" };

        public FunctionSetActivation()
            : this(0, 0)
        {
        }

        public FunctionSetActivation(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            SetKeyElements(_keyElements);
        }

        public FunctionSetActivation(IDataContainerElement container)
            : base(container)
        {
            SetKeyElements(_keyElements);
        }

        #region Properties
        [MetadataProperty]
        public string FunctionName
        {
            get { return GetValue<string>("FunctionName"); }
            // The value is stored before OnKeyChanged is raised, so the key already reflects the
            // new name when the change is signalled.
            set
            {
                this["FunctionName"] = value;
                OnKeyChanged();
            }
        }

        #endregion

        #region Overrides
        /// <summary>
        /// Checks only FunctionName through the per-property overload, which still runs the base
        /// check for that property first.
        /// </summary>
        public override void Validate()
        {
            Validate("FunctionName");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            var exceptions = base.EvalValidate();

            EvalValidate(exceptions, "FunctionName");

            return exceptions;
        }

        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            switch (propertyName)
            {
                case "FunctionName":
                    {
                        // Errors here are reported under the property name Name, not FunctionName.
                        ValidationHelper.NullValidation("Name", FunctionName);
                        ValidationHelper.StringLengthValidation("Name", FunctionName, MetadataConstants.MaxNameLength);
                        ValidationHelper.ValidateNameChars("Name", FunctionName);

                        break;
                    }
            }
        }

        public override string ToString()
        {
            return String.Format("FunctionSetActivation: FunctionName={0}", FunctionName);
        }
        #endregion
    }
}

/*
 * Describes a data source referenced by a package, stored as named values in the inherited
 * container and identified by a key made of Name, PartnerId and PackageId. Every constructor
 * registers that key list. The Name and Index setters store the value and then raise the
 * key-changed notification. Validation runs per property through Validate(string), which always
 * lets the base class check first and then adds the name rule for Name.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    [Serializable]
    [MetadataType]
    public class DataSourceReference : PackageBase
    {
        #region Constructors and Destructors

        public DataSourceReference()
            : this(0, 0)
        {
        }

        public DataSourceReference(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            // Registers the key element names so that KeyValue, which ToString prints, is built
            // from them; the container-based constructor registers the same list.
            this.SetKeyElements(_keyElements);
        }

        public DataSourceReference(IDataContainerElement container)
            : base(container)
        {
            this.SetKeyElements(_keyElements);
        }

        #endregion

        [MetadataProperty]
        public string Name
        {
            get => base.GetValue<string>("Name");
            set
            {
                base["Name"] = value;
                this.OnKeyChanged();
            }
        }

        [MetadataProperty]
        public int Index
        {
            get => base.GetValue<int>("Index");
            set
            {
                base["Index"] = value;
                this.OnKeyChanged();
            }
        }

        public override void Validate()
        {
            // Each call can throw, so a failure on PartnerId stops the later checks on PackageId
            // and Name.
            this.Validate("PartnerId");
            this.Validate("PackageId");
            this.Validate("Name");
        }

        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Starts from the results the base class collected and adds only the Name entry.
            SortedList<string, ValidationException> list = base.EvalValidate();
            this.EvalValidate(list, "Name");

            return list;
        }

        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            switch (propertyName)
            {
                case ("Name"):
                    {
                        ValidationHelper.ValidateName(propertyName, this.Name, true);
                    }
                    break;
            }
        }

        public override string ToString()
        {
            return string.Format("DataSourceReference: Key={0}", (object)KeyValue);
        }

        private static readonly string[] _keyElements = { "Name", "PartnerId", "PackageId" };
    }
}

namespace Renlarex.Shared.RealTimeData.Common
{
    using Renlarex.Core.Data;
    using Renlarex.Shared.RealTimeData.Common.Exceptions;
    using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
    using System.Collections.Generic;

    /// <summary>
    /// Stores Information about the external reference
    /// </summary>
    [MetadataType]
    public class DataRecordReference : MetadataElement
    {
        /// <summary>
        /// Added to the caller's child capacity so there is always room for the
        /// MasterDetailRecordJoins child that Initialize fills. With the default constructor, 0 + 1
        /// = 1 child slot.
        /// </summary>
        const int DefaultChildrenCount = 1;

        
        /// <summary>
        /// Key fields that identify a reference. All four take part, so two references with the
        /// same name but different partner or package are distinct keys.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "VirtualFieldName", "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Initializes a new instance of the DataRecordReference class.
        /// </summary>
        public DataRecordReference()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Initializes a new instance of the DataRecordReference class with a
        /// given capacity and child capacity.
        /// </summary>
        /// <param name="capacity">
        /// The maximal count of properties this container can store at start
        /// (including the ones from the base class).
        /// </param>
        /// <param name="childrenCapacity">
        /// The maximal count of child containers this container can store at
        /// start.
        /// </param>
        public DataRecordReference(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity + DefaultChildrenCount)
        {
            // Runs only for freshly built containers. The wrapping constructor below sets the key
            // elements but does not pre-fill the joins child, because the wrapped container
            // already holds its own data.
            this.Initialize();
        }

        /// <summary>
        /// Initializes a new instance of the DataRecordReference class with the given
        /// 'IDataContainerElement' to be wrapped and delegated to.
        /// </summary>
        /// <param name="container">
        /// The container this container will delegate its work to.
        /// </param>
        public DataRecordReference(IDataContainerElement container)
            : base(container)
        {
            // Key elements must be set here too, otherwise a wrapped reference would have no key
            // fields.
            this.SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Key elements are set before the child is filled, so the key definition is in place
        /// before any content is added.
        /// </summary>
        private void Initialize()
        {
            this.SetKeyElements(_keyElements);
            // Pre-fills the joins child so a new reference never starts without one. This is what
            // uses the extra child slot reserved by DefaultChildrenCount.
            this.FillChild("MasterDetailRecordJoins", new MasterDetailRecordJoins());
        }

        #region General Properties 

        /// <summary>
        /// The lnb name of the virtual field
        /// </summary>
        [MetadataProperty()]
        public string VirtualFieldName
        {
            get { return GetValue<string>("VirtualFieldName"); }
            set { this["VirtualFieldName"] = value; }
        }
       
        /// <summary>
        /// The partner code that uniquely identifies the company whose
        /// record requires processing.
        /// </summary>
        [MetadataProperty()]
        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set { this["PartnerId"] = value; }
        }
        
        /// <summary>
        /// The 20-character package number that uniquely identifies the legal
        /// entity required for this processing activity
        /// </summary>
        [MetadataProperty()]
        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set { this["PackageId"] = value; }
        }
        
        /// <summary>
        /// The name of the record.
        /// </summary>
        [MetadataProperty()]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set { this["Name"] = value; }
        }

        /// <summary>
        /// The MasterDetailRecordJoins contains the join conditions by which the record should
        /// be processed.
        /// </summary>
        [MetadataProperty()]
        public MasterDetailRecordJoins MasterDetailRecordJoins
        {
            get
            {
                // The factory supplies an empty joins container if the child is absent, which
                // covers wrapped containers that were never pre-filled.
                return base.GetChild<MasterDetailRecordJoins>(
                    "MasterDetailRecordJoins",
                    () => { return new MasterDetailRecordJoins(); });
            }

            set
            {
                base.SetChild<MasterDetailRecordJoins>(
                    value,
                    "MasterDetailRecordJoins");
            }
        }

        #endregion General Properties

        #region Validation

        /// <inheritdoc />
        public override void Validate()
        {
            base.Validate();
            this.Validate("VirtualFieldName");
            this.Validate("PartnerId");
            this.Validate("PackageId");
            this.Validate("Name");
        }

        /// <inheritdoc />
        public override SortedList<string, ValidationException>
            EvalValidate()
        {
            var results = base.EvalValidate();
            this.EvalValidate(results, "VirtualFieldName");
            this.EvalValidate(results, "PartnerId");
            this.EvalValidate(results, "PackageId");
            this.EvalValidate(results, "Name");
            return results;
        }

        /// <inheritdoc />
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            // Any property name not listed here gets only the base validation.
            switch (propertyName)
            {
                case "VirtualFieldName":
                    // The final true is passed to ValidateName just as it is for Name.
                    ValidationHelper.ValidateName(propertyName, VirtualFieldName, true);
                    break;
                case "PartnerId":
                    ValidationHelper.NullValidation(propertyName, this.PartnerId);
                    // The error is reported under "BusinessProcessPartnerId" rather than under the
                    // property name. PartnerId must be non-null and at most 10 characters long.
                    ValidationHelper.StringLengthValidation("BusinessProcessPartnerId", this.PartnerId, 10);
                    break;
                case "PackageId":
                    ValidationHelper.NullValidation(propertyName, this.PackageId);
                    // The error is reported under "BusinessProcessPackageId". PackageId must be
                    // non-null and at most 20 characters, matching the 20-character package
                    // number.
                    ValidationHelper.StringLengthValidation("BusinessProcessPackageId", this.PackageId, 20);
                    break;
                case "Name":
                    ValidationHelper.ValidateName(propertyName, this.Name, true);
                    break;
            }
        }

        #endregion Validation
    }
}

/*
 * Describes a reference from a virtual field to a data structure, identified by name, partner id
 * and package id, and provides a collection type for such references. Validation has two paths.
 * Validate throws on the first failing rule. EvalValidate gathers failures into a sorted list
 * keyed by string. Both go through the per-property Validate overload, which runs the base check
 * for that property before its own rules. The collection adds only constructors and a count-based
 * ToString.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using ValidationException = Renlarex.Shared.RealTimeData.Common.Exceptions.ValidationException;
using System.Xml.Serialization;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// DataStructureReference
    /// </summary>
    [MetadataType]
    public class DataStructureReference : MetadataElement
    {
        /// <summary>
        /// Passed to SetKeyElements by every constructor. Unlike DataObjectBase's three-entry list,
        /// it puts VirtualFieldName in front of Name, PartnerId and PackageId.
        /// </summary>
        private static readonly string[] _keyElements = new string[] { "VirtualFieldName", "Name", "PartnerId", "PackageId" };

        /// <summary>
        /// Constructor
        /// </summary>
        public DataStructureReference()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        public DataStructureReference(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
            // Sets only the key elements; unlike DeploymentFile or EventHandlerMapping, no default
            // values are filled here.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Constructor
        /// </summary>
        public DataStructureReference(IDataContainerElement container)
            : base(container)
        {
            // Instances created from a container get the same key elements as newly built ones.
            SetKeyElements(_keyElements);
        }

        [MetadataProperty]
        public string VirtualFieldName
        {
            get { return GetValue<string>("VirtualFieldName"); }
            set { this["VirtualFieldName"] = value; }
        }

        /// <summary>
        /// DataStructure PartnerId
        /// </summary>
        [MetadataProperty]
        public string PartnerId
        {
            get { return GetValue<string>("PartnerId"); }
            set { this["PartnerId"] = value; }
        }

        /// <summary>
        /// DataStructure PackageId
        /// </summary>
        [MetadataProperty]
        public string PackageId
        {
            get { return GetValue<string>("PackageId"); }
            set { this["PackageId"] = value; }
        }

        /// <summary>
        /// DataStructure Name
        /// </summary>
        [MetadataProperty]
        public string Name
        {
            get { return GetValue<string>("Name"); }
            set { this["Name"] = value; }
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override void Validate()
        {
            // Runs only the four property checks. Each one still reaches
            // base.Validate(propertyName) through the overload below, so base rules apply per
            // property.
            Validate("VirtualFieldName");
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
        }

        /// <summary>
        /// Validates the instance
        /// </summary>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // Starts from the base class's collected failures and adds the results for the four
            // properties to that same list.
            SortedList<string, ValidationException> exceptions = base.EvalValidate();

            EvalValidate(exceptions, "VirtualFieldName");
            EvalValidate(exceptions, "PartnerId");
            EvalValidate(exceptions, "PackageId");
            EvalValidate(exceptions, "Name");

            return exceptions;
        }

        /// <summary>
        /// Validates a specific property
        /// </summary>
        /// <param name="propertyName"></param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);
            // Names not listed here get only the base check from the line above.
            switch (propertyName)
            {
                case "VirtualFieldName":
                    ValidationHelper.ValidateName(propertyName, VirtualFieldName, true);
                    break;
                case "PartnerId":
                    ValidationHelper.NullValidation(propertyName, PartnerId);
                    // The null check reports under "PartnerId", but a length over 10 is reported
                    // under "BusinessProcessPartnerId".
                    ValidationHelper.StringLengthValidation("BusinessProcessPartnerId", PartnerId, 10);
                    break;
                case "PackageId":
                    ValidationHelper.NullValidation(propertyName, PackageId);
                    // As with PartnerId, the length limit of 20 is reported under
                    // "BusinessProcessPackageId" rather than the property name.
                    ValidationHelper.StringLengthValidation("BusinessProcessPackageId", PackageId, 20);
                    break;
                case "Name":
                    ValidationHelper.ValidateName(propertyName, Name, true);
                    break;
            }
        }
    }

    [Serializable]
    public class DataStructureReferences : DataContainerSet<DataStructureReference>
    {
        public DataStructureReferences()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="element"></param>
        public DataStructureReferences(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Returns a string which identifies this collection.
        /// </summary>
        /// <returns>
        /// A <see cref="T:System.String"></see> that represents the current instance.
        /// </returns>
        public override string ToString()
        {
            // For example, a set holding three references gives "DataStructureReferences:
            // Count=3".
            return string.Format("DataStructureReferences: Count={0}", Count);
        }
    }
}

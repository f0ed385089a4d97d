using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Represents one PartField of a VMD-tree. 
    /// </summary>
    [Serializable]
    public class PartField : FieldElement
    {
        /// <summary>
        /// A field entry of a part. Naming and storage come from FieldElement.
        /// </summary>
        public PartField()
        {
        }

        public PartField(IDataContainerElement container)
            : base(container)
        {
        }

        public override string ToString()
        {
            return String.Format("PartField: Name={0}", Name);
        }

    }

    /// <summary>
    /// Represents a set of PartFields in a VMD-tree.
    /// This class provides searching and iterating functions to operate with single PartField objects.
    /// </summary>
    [Serializable]
    public class PartFields : DataContainerSet<PartField>
    {
        /// <summary>
        /// Adds only constructors and a count summary to the base set.
        /// </summary>
        public PartFields()
        {
        }

        public PartFields(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Shows only the count, not the field names.
        /// </summary>
        public override string ToString()
        {
            return String.Format("PartFields: Count={0}", Count);
        }
    }
}

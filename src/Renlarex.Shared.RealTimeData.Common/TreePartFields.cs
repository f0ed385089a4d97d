namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// Represents a list of <see cref="TreePartField"/>.
    /// </summary>
    [Serializable]
    public class TreePartFields : DataContainerSet<TreePartField>
    {
        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePartFields"/> class.
        /// </summary>
        public TreePartFields()
        {
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreePartFields"/> class.
        /// </summary>
        /// <param name="element"> The wrapper to base this instance on. </param>
        public TreePartFields(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            // Reports only the count.
            return (string.Format("TreePartFields: Count={0}", this.Count));
        }
    }
}

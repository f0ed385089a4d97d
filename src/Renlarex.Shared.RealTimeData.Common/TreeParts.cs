namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// Represents a list of <see cref="TreePart"/>.
    /// </summary>
    [Serializable]
    public class TreeParts : DataContainerSet<TreePart>
    {
        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreeParts"/> class.
        /// </summary>
        public TreeParts()
        {
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="TreeParts"/> class.
        /// </summary>
        /// <param name="element"> The wrapper to base this instance on. </param>
        public TreeParts(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            // Reports only the count.
            return string.Format("TreeParts: Count={0}", this.Count);
        }
    }
}

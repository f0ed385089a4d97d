using System;
using System.Xml.Serialization;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Serializable class representation of a list of <see cref="LinkPart">LinkParts</see>
    /// </summary>
    [Serializable]
    public class LinkParts : DataContainerSet<LinkPart>
    {
        /// <summary>
        /// Creates a new instance of <see cref="LinkParts"/>
        /// </summary>
        public LinkParts()
        {
        }

        /// <summary>
        /// Creates a new instance of <see cref="LinkParts"/>
        /// </summary>
        /// <param name="element">An <see cref="IDataContainerElement"/> containing the data</param>
        public LinkParts(IDataContainerElement element) : base(element) { }

        /// <summary>
        /// String representation of the dataset
        /// </summary>
        /// <returns>String representation of the object</returns>
        public override string ToString()
        {
            // Only the count is reported, not the contained parts.
            return string.Format("LinkParts: Count={0}", Count);
        }
    }
}

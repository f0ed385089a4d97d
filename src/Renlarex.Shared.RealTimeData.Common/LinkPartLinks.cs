using System;
using System.Xml.Serialization;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Serializable class representation of a list of <see cref="LinkPartLink">LinkPartLinks</see> embeded in a <see cref="LinkPart">LinkPart</see>
    /// </summary>
    [Serializable]
    public class LinkPartLinks : DataContainerSet<LinkPartLink>
    {
        /// <summary>
        /// Creates a new instance of <see cref="LinkPartLinks"/>
        /// </summary>
        public LinkPartLinks()
        {
        }

        /// <summary>
        /// Creates a new instance of <see cref="LinkPartLinks"/>
        /// </summary>
        /// <param name="element">An <see cref="IDataContainerElement"/> containing the data</param>
        public LinkPartLinks(IDataContainerElement element) : base(element) { }

        /// <summary>
        /// String representation of the dataset
        /// </summary>
        /// <returns>String representation of the object</returns>
        public override string ToString()
        {
            // Only the number of links is shown, not their order or content.
            return string.Format("LinkPartLinks: Count={0}", Count);
        }

    }
}

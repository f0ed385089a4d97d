using System;
using System.Xml.Serialization;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Serializable class representation of a list of <see cref="DataSource">DataSources</see>
    /// </summary>
    [Serializable]
    public class DataSources : DataContainerSet<DataSource>
    {
        /// <summary>
        /// Creates a new instance of <see cref="DataSources"/>
        /// </summary>
        public DataSources()
        {
        }

        /// <summary>
        /// Creates a new instance of <see cref="DataSources"/>
        /// </summary>
        /// <param name="element">An <see cref="IDataContainerElement"/> containing the data</param>
        public DataSources(IDataContainerElement element) : base(element) { }

        /// <summary>
        /// String representation of the dataset
        /// </summary>
        /// <returns>String representation of the object</returns>
        public override string ToString()
        {
            // Only the element count is shown, so two sets with different contents but the same
            // size print the same text.
            return string.Format("DataSources: Count={0}", Count);
        }
    }
}

using System;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents an entity of DataSearch parts.
    /// </para>
    /// </summary>
    [Serializable]
    public class DataSearchParts : DataContainerSet<DataSearchPart>
    {
        /// <summary>
        /// Creates a new instance of the DataSearchParts class.
        /// </summary>
        public DataSearchParts()
        {
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the DataSearchParts class.
        /// </para>
        /// </summary>
        /// <param name="element">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public DataSearchParts( IDataContainerElement element )
            : base( element )
        {
        }

        /// <summary>
        /// Gets a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            return string.Format( "DataSearchParts: Count={0}", Count );
        }
    }
}

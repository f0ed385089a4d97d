using System;

using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// This is a keyed set of IndexedValue entries that Macro uses for its numbered parameters.
    /// </summary>
    [Serializable]
    public class IndexedList : DataContainerSet<IndexedValue>
    {
        /// <summary>
        /// Creates a new instance of the IndexedList class.
        /// </summary>
        public IndexedList()
        {
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the IndexedList class.
        /// </para>
        /// </summary>
        /// <param name="element">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public IndexedList( IDataContainerElement element )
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
            // The label printed here differs from the class name.
            return string.Format( "IndexStringList: Count={0}", Count );
        }
    }
}

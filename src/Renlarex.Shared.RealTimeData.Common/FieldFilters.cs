using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents an entity of field filters.
    /// </para>
    /// </summary>
    [Serializable]
    public class FieldFilters : DataContainerSet<FieldFilter>
    {
        /// <summary>
        /// Creates a new instance of the FieldFilters class.
        /// </summary>
        public FieldFilters()
        {
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the FieldFilters class.
        /// </para>
        /// </summary>
        /// <param name="element">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public FieldFilters(IDataContainerElement element)
            : base(element)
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
            // The text holds only the count, so two sets of the same size look alike here.
            return string.Format( "FieldFilters: Count={0}", Count );
        }
    }
}

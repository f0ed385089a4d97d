using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// <para>
    /// Represents an entity of macros.
    /// </para>
    /// </summary>
    [Serializable]
    public class Macros : DataContainerSet<Macro>
    {
        /// <summary>
        /// Creates a new instance of the Macros class.
        /// </summary>
        public Macros()
        {
        }

        /// <summary>
        /// <para>
        /// Creates a new instance of the Macros class.
        /// </para>
        /// </summary>
        /// <param name="element">
        /// <para>The <see cref="IDataContainerElement"/> of observable data.</para>
        /// </param>
        public Macros( IDataContainerElement element )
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
            // The text holds only the count, and individual macros are not listed.
            return string.Format( "Macros: Count={0}", Count );
        }
    }
}

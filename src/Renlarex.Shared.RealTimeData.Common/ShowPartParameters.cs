namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// Define the show part parameters.
    /// </summary>
    [Serializable]
    public class ShowPartParameters : DataContainerSet<ShowPartParameter>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ShowPartParameters"/> class.
        /// </summary>
        public ShowPartParameters()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="ShowPartParameters"/> class.
        /// </summary>
        /// <param name="element">Data container</param>
        public ShowPartParameters(IDataContainerElement element) : base(element)
        {
        }

        /// <summary>
        /// Overriden to string method.
        /// </summary>
        /// <returns>String representation of this instance.</returns>
        public override string ToString()
        {
            // Reports only the count, not the members.
            return string.Format("ShowPartParameters: Count={0}", this.Count);
        }
    }
}

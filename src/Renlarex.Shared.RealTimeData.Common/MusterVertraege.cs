namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// The collection of templates
    /// </summary>
    [Serializable]
    public class MusterVertraege : DataContainerSet<MusterVertrag>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="MusterVertraege" /> class.
        /// </summary>
        public MusterVertraege()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="MusterVertraege" /> class.
        /// </summary>
        /// <param name="element">
        /// The element.
        /// </param>
        public MusterVertraege(IDataContainerElement element)
            : base(element)
        {
        }

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Only the count is shown; the templates themselves are not listed.
            return string.Format("MusterVertraege: Count={0}", this.Count);
        }

        #endregion
    }
}

namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// A collection of notespositions
    /// </summary>
    [Serializable]
    public class BelegPositionen : DataContainerSet<BelegPosition>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="BelegPositionen" /> class.
        /// </summary>
        public BelegPositionen()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="T:BelegPositionen" /> class.
        /// </summary>
        /// <param name="element">
        /// The element.
        /// </param>
        public BelegPositionen(IDataContainerElement element)
            : base(element)
        {
        }

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Only the count is shown, so long position lists are not walked.
            return string.Format("BelegPositionen: Count={0}", this.Count);
        }

        #endregion
    }
}

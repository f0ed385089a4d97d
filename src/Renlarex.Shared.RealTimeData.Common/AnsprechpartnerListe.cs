namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using Renlarex.Core.Data;

    /// <summary>
    /// The list of contacts
    /// </summary>
    [Serializable]
    public class AnsprechpartnerListe : DataContainerSet<Ansprechpartner>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="AnsprechpartnerListe" /> class.
        /// </summary>
        public AnsprechpartnerListe()
        {
        }

        /// <summary>
        /// The AnsprechpartnerListe class with the given
        /// 'IDataContainerElement' to be wrapped and delegated to.
        /// </summary>
        /// <param name="element">
        /// The container this container will delegate its work to.
        /// </param>
        public AnsprechpartnerListe(IDataContainerElement element)
            : base(element)
        {
        }

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Only the count is shown.
            return string.Format("AnsprechpartnerListe: Count={0}", this.Count);
        }

        #endregion
    }
}

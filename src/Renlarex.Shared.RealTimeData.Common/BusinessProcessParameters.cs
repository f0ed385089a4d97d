using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Container für BusinessProcessParameter Metadaten
    /// </summary>
    [Serializable]
    public class BusinessProcessParameters : DataContainerSet<BusinessProcessParameter>
    {
        #region Constructors
        /// <summary>
        /// Stellt ein Container für BusinessProcessParameter Metadaten zur Verfügung.
        /// </summary>
        public BusinessProcessParameters() { }
        /// <summary>
        /// Stellt ein Container für BusinessProcessParameter Metadaten zur Verfügung.
        /// </summary>
        /// <param name="element">Ursprungscontainer für Metadaten</param>
        public BusinessProcessParameters(IDataContainerElement element) : base(element) { }
        #endregion Constructors

        #region ToString

        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // Shows only the count, not the contents.
            return String.Format("BusinessProcessParameters: Count={0}", this.Count);
        }
        #endregion ToString
    }

}

using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Container für BusinessProcess Metadaten
    /// </summary>
    [Serializable]
    public class BusinessProcesses : DataContainerSet<BusinessProcess>
    {
        #region Constructors
        /// <summary>
        /// Stellt ein Container für BusinessProcess Metadaten zur Verfügung.
        /// </summary>
        public BusinessProcesses() { }
        /// <summary>
        /// Stellt ein Container für BusinessProcess Metadaten zur Verfügung.
        /// </summary>
        /// <param name="element">Ursprungscontainer für Metadaten</param>
        public BusinessProcesses(IDataContainerElement element) : base(element) { }
        #endregion Constructors

        #region ToString

        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // Shows only the count, not the contents.
            return String.Format("BusinessProcesses: Count={0}", this.Count);
        }
        #endregion ToString
    }

}

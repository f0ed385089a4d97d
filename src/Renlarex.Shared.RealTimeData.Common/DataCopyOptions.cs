using System;

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Container für DataCopyOptionss Metadaten
    /// </summary>
    [Serializable]
    public class DataCopyOptions : DataContainerSet<DataCopyOption>
    {
        #region Constructors
        /// <summary>
        /// Stellt ein Container für DataCopyOptionss Metadaten zur Verfügung.
        /// </summary>
        public DataCopyOptions() { }
        /// <summary>
        /// Stellt ein Container für DataCopyOptionss Metadaten zur Verfügung.
        /// </summary>
        /// <param name="element">Ursprungscontainer für Metadaten</param>
        public DataCopyOptions(IDataContainerElement element) : base(element) { }
        #endregion Constructors

        #region ToString

        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // Shows only the count, not the contents.
            return String.Format("DataCopyOptions: Count={0}", this.Count);
        }
        #endregion ToString
    }

}

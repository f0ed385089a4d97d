using System;
using System.Collections.Generic;
using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Container für DataEditConfiguration Metadaten
    /// </summary>
    [Serializable]
    public class DataEditConfigurations : DataContainerSet<DataEditConfiguration>
    {
        #region Constructors
        /// <summary>
        /// Stellt ein Container für DataEditConfiguration Metadaten zur Verfügung.
        /// </summary>
        public DataEditConfigurations() { }
        /// <summary>
        /// Stellt ein Container für DataEditConfiguration Metadaten zur Verfügung.
        /// </summary>
        /// <param name="element">Ursprungscontainer für Metadaten</param>
        public DataEditConfigurations(IDataContainerElement element) : base(element) { }
        #endregion Constructors

        #region ToString

        /// <summary>
        /// Zeichenfolgendarstellung.
        /// </summary>
        public override string ToString()
        {
            // Shows only the count, not the contents.
            return String.Format("DataEditConfigurations: Count = {0}", this.Count);
        }
        #endregion ToString

        #region pseudo public classmembers
        /// <summary>
        /// Properties, die aus der Konfiguration ausgeschlossen werden
        /// </summary>
        /// <returns>Namen der zu entfernenden Properties</returns>
        public static List<string> GetExcludedConfigProperties()
        {
            // A new list is returned on each call, so callers can change it without affecting
            // other callers.
            return new List<string>() { "ConfigurationSet", "FunctionSets", "TabConfiguration", "-Root" };
        }
        #endregion pseudo public classmembers

    }

}

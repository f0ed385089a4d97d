namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// Represents multiple <see cref="DataSourceSettings"/> rows
    /// </summary>
    [Serializable]
    public class DataSourceSettingsCollection : DataContainerSet<DataSourceSettings>
    {
        /// <summary>
        /// Initializes a new instance of the DataSourceSettingsCollection class.
        /// </summary>
        public DataSourceSettingsCollection()
        {
        }

        /// <summary>
        /// Initializes new instance of the <see cref="DataSourceSettingsCollection"/> class.
        /// </summary>
        /// <param name="element">
        /// The element.
        /// </param>
        public DataSourceSettingsCollection(IDataContainerElement element)
            : base(element)
        {
        }

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // The label uses the element type name, not the collection's own name, and shows only
            // the count.
            return string.Format("DataSourceSettings: Count={0}", this.Count);
        }

        #endregion
    }
}

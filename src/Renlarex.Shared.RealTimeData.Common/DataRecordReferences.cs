namespace Renlarex.Shared.RealTimeData.Common
{
    using System;
    using System.Collections.Generic;
    using Renlarex.Core.Data;
    using Renlarex.Core.ComponentModel;

    /// <summary>
    /// List of DataRecordReferences 
    /// </summary>
    [Serializable]
    public class DataRecordReferences : DataContainerSet<DataRecordReference>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordReferences"/> class.
        /// </summary>
        public DataRecordReferences()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordReferences"/> class.
        /// </summary>
        /// <param name="element">
        /// The element.
        /// </param>
        public DataRecordReferences(IDataContainerElement element)
            : base(element)
        {
        }

        #region Overloaded methods

        /// <inheritdoc />
        public override string ToString()
        {
            // Only the count is shown, so this never walks the contained references.
            return string.Format("DataRecordReferences: Count={0}", this.Count);
        }

        #endregion
    }
}

using Renlarex.Core.Data;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Defines a list data records.
    /// </summary>
    [System.Serializable]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1064")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2227:CollectionPropertiesShouldBeReadOnly", Justification = "Is not possible with serialization")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
    public class DataRecords : DataContainerSet<DataRecord>
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecords"/> class.
        /// </summary>
        public DataRecords()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecords"/> class.
        /// </summary>
        /// <param name="element">The element.</param>
        public DataRecords(IDataContainerElement element)
            : base(element)
        {
        }

        #region ToString
        /// <summary>
        /// Returns a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            // Shows only the count, not the contents.
            return string.Format("DataRecords: Count={0}", Count);
        }
        #endregion ToString
    }
}

using System.Linq;
using Renlarex.Core.Data;
using Renlarex.Core.Tools;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Defines a list data record fileds.
    /// </summary>
    [System.Serializable]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Design", "CA1064")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2227:CollectionPropertiesShouldBeReadOnly", Justification = "Is not possible with serialization")]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
    public class DataRecordFields : DataContainerSet<DataRecordField>
    {
        /// <summary>
        /// Marks the set's entries as texts that are translated with the metadata.
        /// </summary>
        public bool IsLocalizable { get; set; }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordFields"/> class.
        /// </summary>
        public DataRecordFields()
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordFields"/> class.
        /// </summary>
        /// <param name="element">The element.</param>
        public DataRecordFields(IDataContainerElement element)
            : base(element)
        {
        }

        /// <summary>
        /// Returns the field specified by name.
        /// </summary>
        /// <param name="name">The name of the object to get.</param>
        /// <returns>The object or null.</returns>
        public DataRecordField GetField(string name)
        {
            // Matches names without regard to case and returns the first match, so when names
            // differ only in case the earlier field wins. Returns null when nothing matches.
            return this.FirstOrDefault(field => StringHelper.EqualsIgnCase(field.Name, name));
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
            string fieldNames = string.Empty;

            // An empty set gives "Count=0, " with nothing after the comma.
            if (this.FirstOrDefault() != null)
            {
                foreach (DataRecordField field in this)
                {
                    if (!string.IsNullOrEmpty(fieldNames))
                    {
                        // Names are joined with ", ". A field with an empty name adds nothing, and
                        // if it comes first, no separator is placed before the next name.
                        fieldNames += ", ";
                    }
                    fieldNames += field.Name;
                }
            }

            return string.Format("DataRecordFields: Count={0}, {1}", Count, fieldNames);
        }
        #endregion ToString
    }
}

using Renlarex.Core.Data;
using Renlarex.Core.Tools;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Defines the structure of a data record fields.
    /// </summary>
    [System.Serializable]
    [MetadataType()]
    [System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
    public class DataRecordField : DataFieldObjectBase
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordField"/> class.
        /// </summary>
        public DataRecordField()
            : this(capacity: 0, childrenCapacity: 0)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordField"/> class.
        /// </summary>
        /// <param name="capacity">The initial capacity of this data container.</param>
        /// <param name="childrenCapacity">The initial capacity of data containers within this data container.</param>
        public DataRecordField(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref="DataRecordField"/> class.
        /// </summary>
        /// <param name="container">The container.</param>
        public DataRecordField(IDataContainerElement container)
            : base(
                container
            )
        {
        }

        #region GetValue, set
        /// <summary>
        /// Returns or sets the SQL query for table 1.
        /// </summary>
        [MetadataProperty()]
        public string SqlQueryTable1
        {
            get
            {
                return this.GetValue<string>("SqlQueryTable1");
            }
            set
            {
                this["SqlQueryTable1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the SQL query for table 2.
        /// </summary>
        [MetadataProperty()]
        public string SqlQueryTable2
        {
            get
            {
                return this.GetValue<string>("SqlQueryTable2");
            }
            set
            {
                this["SqlQueryTable2"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the SQL query html for table 1.
        /// </summary>
        [MetadataProperty()]
        public string SqlQueryHtmlTable1
        {
            get
            {
                return this.GetValue<string>("SqlQueryHtmlTable1");
            }
            set
            {
                this["SqlQueryHtmlTable1"] = value;
            }
        }
        /// <summary>
        /// Returns or sets the SQL query html for table 2.
        /// </summary>
        [MetadataProperty()]
        public string SqlQueryHtmlTable2
        {
            get
            {
                return this.GetValue<string>("SqlQueryHtmlTable2");
            }
            set
            {
                this["SqlQueryHtmlTable2"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the SQL query RTF for table 1.
        /// </summary>
        [MetadataProperty()]
        public string SqlQueryRtfTable1
        {
            get
            {
                return this.GetValue<string>("SqlQueryRtfTable1");
            }
            set
            {
                this["SqlQueryRtfTable1"] = value;
            }
        }

        /// <summary>
        /// Returns or sets the SQL query RTF for table 2.
        /// </summary>
        [MetadataProperty()]
        public string SqlQueryRtfTable2
        {
            get
            {
                return this.GetValue<string>("SqlQueryRtfTable2");
            }
            set
            {
                this["SqlQueryRtfTable2"] = value;
            }
        }

        /// <summary>
        /// Returns or sets a value which indicates whether this data record field is updatable.
        /// </summary>
        public bool IsUpdatable
        {
            get
            {
                return this.GetValue<bool>("IsUpdatable");
            }
            set
            {
                this["IsUpdatable"] = value;
            }
        }

        /// <summary>
        /// Defines a copy mode that has to be used for this data class field.
        /// </summary>
        [MetadataProperty(
            DefaultValue = Enumerations.DataCopyModeEnum.Copy
            )]
        public Enumerations.DataCopyModeEnum DataCopyMode
        {
            get
            {
                return this.GetValue<Enumerations.DataCopyModeEnum>("DataCopyMode");
            }
            set
            {
                this["DataCopyMode"] = value;
            }
        }
        #endregion GetChild, SetChild

        #region ToString
        /// <summary>
        /// Returns a string that represents the current object.
        /// </summary>
        /// <returns>
        /// A string that represents the current object.
        /// </returns>
        public override string ToString()
        {
            // Shows the name and data type so fields can be told apart in messages.
            return string.Format("DataRecordField: Name={0}, DataType={1}", Name, DataType);
        }
        #endregion ToString
    }
}

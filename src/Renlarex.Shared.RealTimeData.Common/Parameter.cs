#region ***   RealTimeData - Source Code Header   ***
//
// $Id$
//
// $Revision$
//            
#endregion ***   RealTimeData - Source Code Header   ***

using System;
using Renlarex.Core.Data;
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Parameter.
    /// </summary>
    [Serializable]
    public class Parameter : MetadataElement
    {
        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public Parameter()
            : this(0, 0)
        {
            // nothing to do here
        }

        /// <summary>
        /// Constructor.
        /// </summary>
		public Parameter(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity) 
		{
		}

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public Parameter(IDataContainerElement container)
			: base( container) 
		{
		}

        #endregion

        #region Public Properties
		
        /// <summary>
        /// Title.
        /// </summary>
        [SDataProperty(IsLocalized=true)]
        [MetadataProperty(IsLocalizable = true)]
        public string Title
        {
            // Title is marked as localized in the SData contract and as localizable in the
            // metadata.
            get
            {
                return GetValue<string>("Title");
            }
            set
            {
                this["Title"] = value;
            }
        }

        /// <summary>
        /// Data type.
        /// </summary>
        [MetadataProperty]
        public DataTypeExtended DataType
        {
            get
            {
                // DataType is read back through GetValue as a DataTypeExtended. It is stored
                // separately from Value.
                return GetValue<DataTypeExtended>("DataType");
            }
            set
            {
                this["DataType"] = value;
            }
        }

        /// <summary>
        /// Value.
        /// </summary>
        [MetadataProperty]
        public object Value
        {
            get
            {
                // Value is read through the indexer, not GetValue<T>, so the stored object comes
                // back with no conversion. The caller has to interpret it, for example by looking
                // at DataType.
                return this["Value"];
            }
            set
            {
                // Any object can be stored, whatever DataType says.
                this["Value"] = value;
            }
        }

        /// <summary>
        /// Decimal places.
        /// </summary>
        [MetadataProperty]
        public short DecimalPlaces
        {
            get
            {
                // DecimalPlaces is read back as a short.
                return GetValue<short>("DecimalPlaces");
            }
            set
            {
                this["DecimalPlaces"] = value;
            }
        }

        #endregion

        #region Public Methods

		/// <summary>
		/// To string.
		/// </summary>
		/// <returns></returns>
        public override string ToString()
        {
            // Value is formatted through its own ToString. String.Format prints a null Title or
            // Value as an empty string.
            return String.Format("Parameter: Title={0}, DataType={1}, Value={2}",
                Title, DataType, Value);
        }

        #endregion
    }
}

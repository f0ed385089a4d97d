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
using SD = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Ampelparameter.
    /// </summary>
    [Serializable, MetadataType]
    public class TrafficLightParameter : MetadataElement
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

        /// <summary>
        /// Equals the two Fill calls in Initialize. TrafficLightParameter() becomes this(0, 0) and
        /// then base(2, 0). If another default is filled, this count must change with it.
        /// </summary>
        private const int DefaultValuesCount = 2;

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public TrafficLightParameter()
            : this(0, 0)
        {
            // nothing to do here
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public TrafficLightParameter(int capacity, int childrenCapacity)
            : base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Initialize runs only from this constructor, so only instances built through it get
            // the inclusive flags set.
            Initialize();
        }

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public TrafficLightParameter(IDataContainerElement container)
			: base( container) 
		{
		}

        /// <summary>
        /// Constructor helper.
        /// </summary>
        private void Initialize()
        {
            // Both limits start out inclusive. The container constructor skips this step, so there
            // the flags come from the container.
            Fill("IsTrafficLightLimitGreenInclusive", true);
            Fill("IsTrafficLightLimitYellowInclusive", true);
        }

        #endregion

        #region Public Properties

        /// <summary>
        /// Type is stored under the name "Type". Unlike the other metadata types, this class
        /// carries no MetadataProperty attributes and sets no key names.
        /// </summary>
        public TrafficLightType Type
        {
            get
            {
                return GetValue<TrafficLightType>("Type");
            }
            set
            {
                this["Type"] = value;
            }
        }

        public TrafficLightValuation Valuation
        {
            get
            {
                // The stored name is "TrafficLightValuation", not the property name. Code that
                // reads the raw values must use that name.
                return GetValue<TrafficLightValuation>("TrafficLightValuation");
            }
            set
            {
                this["TrafficLightValuation"] = value;
            }
        }

        public object LimitGreen
        {
            get
            {
                // The green limit is stored under "TrafficLightLimitGreen" and comes back as the
                // raw object through the indexer, with no type conversion.
                return this["TrafficLightLimitGreen"];
            }
            set
            {
                this["TrafficLightLimitGreen"] = value;
            }
        }
        
        public bool IsLimitGreenInclusive
        {
            get
            {
                // Stored under "IsTrafficLightLimitGreenInclusive", which is the same name that
                // Initialize fills with true.
                return GetValue<bool>("IsTrafficLightLimitGreenInclusive");
            }
            set
            {
                this["IsTrafficLightLimitGreenInclusive"] = value;
            }
        }

        public object LimitYellow
        {
            get
            {
                // The yellow limit is stored under "TrafficLightLimitYellow" and comes back as the
                // raw object, like the green limit.
                return this["TrafficLightLimitYellow"];
            }
            set
            {
                this["TrafficLightLimitYellow"] = value;
            }
        }

        public bool IsLimitYellowInclusive
        {
            get
            {
                // Stored under "IsTrafficLightLimitYellowInclusive", which Initialize also fills
                // with true.
                return GetValue<bool>("IsTrafficLightLimitYellowInclusive");
            }
            set
            {
                this["IsTrafficLightLimitYellowInclusive"] = value;
            }
        }

        public bool IsAvailable
        {
            get
            {
                // IsAvailable is stored under "IsTrafficLightAvailable". Unlike the two inclusive
                // flags, it is not filled by Initialize.
                return GetValue<bool>("IsTrafficLightAvailable");
            }
            set
            {
                this["IsTrafficLightAvailable"] = value;
            }
        }

        #endregion
    }
}

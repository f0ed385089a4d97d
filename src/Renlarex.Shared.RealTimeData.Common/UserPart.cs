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
using Renlarex.Shared.RealTimeData.Common.Exceptions;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// An user part.
    /// </summary>
    [Serializable]
    public class UserPart : PackageBase
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

        /// <summary>
        /// ConfigurationId alone forms the key. The class derives from PackageBase, but PartnerId
        /// and PackageId are not key elements here.
        /// </summary>
        private static readonly string[] _keyElements = new[] {"ConfigurationId"};

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public UserPart()
            : this(0, 0)
        {
            // nothing to do here
        }

        /// <summary>
        /// Constructor.
        /// </summary>
		public UserPart(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity) 
		{
            // The default constructor chains here, so every instance built without a container
            // gets the key name.
            SetKeyElements(_keyElements);
		}
		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public UserPart(IDataContainerElement container)
			: base( container) 
		{
            // The container constructor sets the same single key name.
            SetKeyElements(_keyElements);
		}
        #endregion

        #region Public Properties
        
        public string ConfigurationId
        {
            get
            {
                return GetValue<string>("ConfigurationId");
            }
            set
            {
                this["ConfigurationId"] = value;
                // ConfigurationId is the key, so the key change is reported after the new value
                // has been stored.
                OnKeyChanged();
            }
        }

        public string Key
        {
            get
            {
                // Key reads and writes the value stored under "Name". That value is not a key
                // element, so this setter reports no key change.
                return GetValue<string>("Name");
            }
            set
            {
                this["Name"] = value;
            }
        }

        public string Title
        {
            get
            {
                return GetValue<string>("Title");
            }
            set
            {
                this["Title"] = value;
            }
        }

        public PartType Type
        {
            get
            {
                // Type is read back as a PartType.
                return GetValue<PartType>("Type");
            }
            set
            {
                this["Type"] = value;
            }
        }

		public PartLayout Layout
		{
			get
			{
                // Layout is held as a child element under the name "Layout", read with GetChild
                // and written with SetChild, rather than as a plain stored value.
                return GetChild<PartLayout>("Layout");
			}
			set
			{
                SetChild(value, "Layout");
			}
        }
        public DrilldownParameter Drilldown
        {
            get
            {
                // Drilldown is the child element stored under "Drilldown".
                return GetChild<DrilldownParameter>("Drilldown");
            }
            set
            {
                SetChild(value, "Drilldown");
            }
        }
        public PartChoice Metadata
        {
            get
            {
                // Metadata is the child element stored under "Metadata", typed as a PartChoice.
                return GetChild<PartChoice>("Metadata");
            }
            set
            {
                SetChild(value, "Metadata");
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
            // The Key property is printed under the label "Name", which matches the stored value
            // it reads.
            return String.Format("UserPart: Name={0}, ConfigurationId={1}",
                Key, ConfigurationId);
        }

        #endregion
    }

    #region Container Set

    /// <summary>
    /// UserParts.
    /// </summary>
    [Serializable]
    public class UserParts : DataContainerSet<UserPart>
    {
        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public UserParts()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public UserParts(IDataContainerElement element)
            : base(element)
        {
            // nothing to do here.
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// To string.
        /// </summary>
        /// <returns></returns>
        public override string ToString()
        {
            // An empty set prints "UserParts: Count=0".
            return String.Format("UserParts: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}

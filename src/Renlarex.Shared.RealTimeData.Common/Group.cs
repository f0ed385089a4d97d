#region ***   RealTimeData - Source Code Header   ***
//
// $Id$
//
// $Revision$
//            
#endregion ***   RealTimeData - Source Code Header   ***

using System;
using System.Collections.Generic;
using Renlarex.Core.Data;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using SD = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Holds a named, titled group that belongs to a partner and package through PackageBase, with
    /// rules for checking its Name and Title.
    /// </summary>
    [Serializable, MetadataType]
    public class Group : PackageBase
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

        /// <summary>
        /// Name together with PartnerId and PackageId forms the key. Two groups with the same Name
        /// are therefore told apart only by their partner or package.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "Name", "PartnerId", "PackageId" };

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public Group()
            : this(0, 0)
        {
            // nothing to do here
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public Group(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
        {
            // The default constructor chains here with zero capacities, so every instance gets its
            // key names. No default values are filled for a group.
            SetKeyElements(_keyElements);
        }
		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public Group(IDataContainerElement container)
			: base( container)
		{
            // The container constructor sets the same key names as the capacity constructor.
            SetKeyElements(_keyElements);
		}
        #endregion

        #region Public Properties

        [MetadataProperty]
        public string Name
        {
            get
            {
                return GetValue<string>("Name");
            }
            set
            {
                this["Name"] = value;
                // Name is a key element, so the key change is reported after the new value has
                // been stored.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Title is marked localizable in the metadata, unlike Name, which stays the same across
        /// languages.
        /// </summary>
        [MetadataProperty(IsLocalizable=true)]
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

        #endregion

        #region Public Methods

        /// <summary>
        /// Validate this instance.
        /// </summary>
        public override void Validate()
        {
            // PartnerId and PackageId have no case in the switch of Validate(string). Their checks
            // come from base.Validate only.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Title");
        }

		/// <summary>
		/// Evaluates validation result.
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Only Name and Title are added here. Every other entry comes from base.EvalValidate.
			SortedList<string, ValidationException> result = base.EvalValidate();

		    EvalValidate(result, "Name");
		    EvalValidate(result, "Title");
			return result;
		}

		/// <summary>
		/// Validate property.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		public override void Validate(string propertyName)
		{
			// The base checks run first, before the Name and Title rules below.
			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Name":
					// Name is checked by ValidateName with its flag set to true.
					ValidationHelper.ValidateName("Name", Name,true);
					break;
				case "Title":
					ValidationHelper.NullValidation("Title", Title);
                    // Title must be non-null and within MetadataConstants.MaxTitleLength
                    // characters.
                    ValidationHelper.StringLengthValidation("Title", Title,MetadataConstants.MaxTitleLength);
					break;
			}
		}

		/// <summary>
		/// Description.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// For example, Name "G1" with Title "Sales" gives "Group: Name=G1, Title=Sales,
			// KeyValue=" followed by the base KeyValue.
			return String.Format("Group: Name={0}, Title={1}, KeyValue={2}",
				Name, Title, KeyValue);
		}

        #endregion
    }

    #region Container Set

    /// <summary>
    /// Gruppen.
    /// </summary>
    [Serializable]
    public class Groups : DataContainerSet<Group>
    {
        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public Groups()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public Groups(IDataContainerElement element) : base(element)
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
            // An empty set prints "Groups: Count=0".
            return String.Format("Groups: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}

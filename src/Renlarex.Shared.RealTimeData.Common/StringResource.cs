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
    /// Textresource.
    /// </summary>
    [Serializable, MetadataType]
    public class StringResource : PackageBase
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

		/// <summary>
		/// Four names form the key: Name, Id, PartnerId and PackageId. Two resources can share a
		/// Name if their Id or owning package differs.
		/// </summary>
		private static readonly string[] _keyElements = new[] { "Name", "Id", "PartnerId", "PackageId" };

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public StringResource()
        {
            // This constructor uses the parameterless base constructor but still sets the same key
            // names as the others.
            SetKeyElements(_keyElements);
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public StringResource(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity) 
        {
            // The capacity constructor sets the same four key names.
            SetKeyElements(_keyElements);
        }

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public StringResource(IDataContainerElement container)
			: base( container)
		{
            // The container constructor sets the same four key names.
            SetKeyElements(_keyElements);
		}
        #endregion

        #region Public Properties

        [MetadataProperty(IsIndex= true)]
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

        [MetadataProperty(IsIndex = true)]
        public int Id
        {
            get
            {
                return GetValue<int>("Id");
            }
            set
            {
                this["Id"] = value;
                // Id is an int key element, so setting it reports a key change just as Name does.
                OnKeyChanged();
            }
        }

        /// <summary>
        /// Value is the localizable text. It is not part of the key.
        /// </summary>
        [MetadataProperty(IsLocalizable=true)]
        public string Value
        {
            get
            {
                return GetValue<string>("Value");
            }
            set
            {
                this["Value"] = value;
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Validate this instance.
        /// </summary>
        public override void Validate()
        {
            // Id is not among the names checked here. Name and Value are checked after the two
            // package key parts.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Name");
            Validate("Value");
        }

		/// <summary>
		/// Evaluates validation result.
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Adds the same four names that Validate checks to the base result.
			SortedList<string, ValidationException> result = base.EvalValidate();

		    EvalValidate(result, "PartnerId");
		    EvalValidate(result, "PackageId");
		    EvalValidate(result, "Name");
		    EvalValidate(result, "Value");
			return result;
		}

		/// <summary>
		/// Validate property.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		public override void Validate(string propertyName)
		{
			// The base checks run first for every name.
			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Name":
					// Name must be non-null and at most 64 characters, and then must also pass
					// ValidateNameChars. A 70-character name fails on length before its characters
					// are looked at.
					ValidationHelper.NullValidation("Name", Name);
                    ValidationHelper.StringLengthValidation("Name", Name, 64);
                    ValidationHelper.ValidateNameChars("Name", Name);
					break;
				case "Value":
					// Value is checked only for null, with no length limit.
					ValidationHelper.NullValidation("Value", Value);
					break;
			}
		}

		/// <summary>
		/// Description.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// For example, Name "Hello", Id 1 and Value "Hi" give "StringResource: Name=Hello,
			// Id=1, Value=Hi, KeyValue=" followed by the base KeyValue.
			return String.Format("StringResource: Name={0}, Id={1}, Value={2}, KeyValue={3}",
				Name, Id, Value, KeyValue);
		}

        #endregion
    }

    #region Container Set

    /// <summary>
    /// Texte.
    /// </summary>
    [Serializable]
    public class StringResources : DataContainerSet<StringResource>
    {
        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public StringResources()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public StringResources(IDataContainerElement element) : base(element)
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
            // An empty set prints "StringResources: Count=0".
            return String.Format("StringResources: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}

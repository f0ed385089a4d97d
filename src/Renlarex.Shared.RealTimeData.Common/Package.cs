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
    /// Publishes the type as the SData resource "Package" with the plural "Packages". Get, post,
    /// put and delete are all allowed.
    /// </summary>
    [Serializable, MetadataType, SD.SDataResource("Package", "Packages", Label = "Lösungen", CanGet = true, CanPost = true, CanPut = true, CanDelete = true)]
    public class Package : PackageBase
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

        /// <summary>
        /// Only PartnerId and PackageId form the key, so there is one package per partner and
        /// package pair. The version numbers are not part of it.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "PartnerId", "PackageId" };

        /// <summary>
        /// Equals the number of Fill calls in Initialize, one for each version number. It is added
        /// to the requested capacity, so Package() becomes this(0, 0) and then base(3, 0). If
        /// another default is filled, this count must grow with it.
        /// </summary>
        private const int DefaultValuesCount = 3;

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public Package()
            : this(0, 0)
        {
            // nothing to do here
        }

        /// <summary>
        /// Constructor.
        /// </summary>
		public Package(int capacity, int childrenCapacity)
			: base(capacity + DefaultValuesCount, childrenCapacity)
        {
            // Initialize runs after the base constructor has sized the store with room for the
            // three defaults.
            Initialize();
        }
		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public Package(IDataContainerElement container)
			: base( container)
		{
            // This constructor only sets the key names. It neither calls Initialize nor adds
            // DefaultValuesCount, so the version numbers come from the container.
            SetKeyElements(_keyElements);
		}		

        /// <summary>
        /// Constructor helper.
        /// </summary>
        private void Initialize()
        {
            // The key names are set first, then the three version numbers start at 0, matching
            // their DefaultValue attributes.
            SetKeyElements(_keyElements);
            Fill("MajorVersion", 0);
            Fill("MinorVersion", 0);       
            Fill("Revision", 0);   
        }

        #endregion

        #region Public Properties

        /// <summary>
        /// Re-declares PartnerId so it can carry the SData and index attributes. Reads and writes
        /// pass straight through to PackageBase.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Partner-Kennung")]
		[MetadataProperty(IsIndex = true)]
        public string PartnerId
        {
            get
            {
                return base.PartnerId;
            }
            set
            {
                base.PartnerId = value;
            }
        }

        /// <summary>
        /// Re-declares PackageId in the same way, and it is likewise stored by PackageBase.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Lösungs-Kennung")]
		[MetadataProperty(IsIndex = true)]
        public string PackageId
        {
            get
            {
                return base.PackageId;
            }
            set
            {
                base.PackageId = value;
            }
        }

        /// <summary>
        /// PartnerAlias is mandatory in the SData contract but is not a key element, so its setter
        /// reports no key change.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Partner-Bezeichnung")]
		[MetadataProperty]
        public string PartnerAlias
        {
            get
            {
                return GetValue<string>("PartnerAlias");
            }
            set
            {
                this["PartnerAlias"] = value;
            }
        }

        /// <summary>
        /// The DefaultValue of 0 matches the Fill in Initialize. Validate limits the value to the
        /// range 0 to 32767.
        /// </summary>
        [SD.SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Major-Versionsnummer")]
        [MetadataProperty(DefaultValue = 0)]
        public int MajorVersion
        {
            get
            {
                return GetValue<int>("MajorVersion");
            }
            set
            {
                this["MajorVersion"] = value;
            }
        }

        [SD.SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Minor-Versionsnummer")]
        [MetadataProperty(DefaultValue = 0)]
        public int MinorVersion
        {
            get
            {
                return GetValue<int>("MinorVersion");
            }
            set
            {
                this["MinorVersion"] = value;
            }
        }

        [SD.SDataProperty(Nillable = false, minOccurs = 0, IsMandatory = true, Label = "Revision")]
        [MetadataProperty(DefaultValue = 0)]
        public int Revision
        {
            get
            {
                return GetValue<int>("Revision");
            }
            set
            {
                this["Revision"] = value;
            }
        }

        /// <summary>
        /// Comment is nillable and is not checked by Validate.
        /// </summary>
        [SD.SDataProperty(Nillable = true, minOccurs = 0, Label = "Kommentar")]
		[MetadataProperty]
        public string Comment
        {
            get
            {
                return GetValue<string>("Comment");
            }
            set
            {
                this["Comment"] = value;
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Validate this instance.
        /// </summary>
        public override void Validate()
        {
            // Checks the two key parts, then the alias, then the three version numbers. A throw
            // stops the rest.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("PartnerAlias");
            Validate("MajorVersion");
            Validate("MinorVersion");
            Validate("Revision");
        }

		/// <summary>
		/// Evaluates validation result.
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Adds the same six names that Validate checks to the base result.
			SortedList<string, ValidationException> result = base.EvalValidate();

			EvalValidate(result, "PartnerId");
			EvalValidate(result, "PackageId");
			EvalValidate(result, "PartnerAlias");
			EvalValidate(result, "MajorVersion");
			EvalValidate(result, "MinorVersion");
			EvalValidate(result, "Revision");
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
				case "PackageId":
					// The null check comes first, then the length limit from MetadataConstants,
					// then ValidateName. A missing PackageId therefore fails on null rather than
					// on name rules.
					ValidationHelper.NullValidation("PackageId", PackageId);
                    ValidationHelper.StringLengthValidation("PackageId", PackageId, MetadataConstants.MaxPackageIdLength);
                    ValidationHelper.ValidateName("PackageId",PackageId,true);					
					break;
				case "PartnerId":
					ValidationHelper.NullValidation("PartnerId", PartnerId);
					// PartnerId gets null and length checks only, with no ValidateName, unlike
					// PackageId.
					ValidationHelper.StringLengthValidation("PartnerId", PartnerId, MetadataConstants.MaxPartnerIdLength);					
					break;
				case "PartnerAlias":
					ValidationHelper.NullValidation("PartnerAlias", PartnerAlias);
					// PartnerAlias must be non-null and within
					// MetadataConstants.MaxPartnerAliasLength characters.
					ValidationHelper.StringLengthValidation("PartnerAlias", PartnerAlias, MetadataConstants.MaxPartnerAliasLength);			
					break;	
				case "MajorVersion":
					// The bounds 0 and 32767 equal the non-negative range of a short. A
					// MajorVersion of -1 or 40000 is therefore rejected.
					ValidationHelper.ValidateRange("MajorVersion", MajorVersion, 0, 32767);		
					break;
				case "MinorVersion":
					// MinorVersion uses the same bounds as MajorVersion.
					ValidationHelper.ValidateRange("MinorVersion", MinorVersion, 0, 32767);		
					break;
				case "Revision":
					// Revision uses the same bounds as MajorVersion.
					ValidationHelper.ValidateRange("Revision", Revision, 0, 32767);		
					break;
			}
		}

		/// <summary>
		/// Description.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// For example, partner "P", package "S" and version numbers 1, 2 and 3 give "Package:
			// Partner=P, Package=S, Version=1.2.3".
			return String.Format("Package: Partner={0}, Package={1}, Version={2}.{3}.{4}",
				PartnerId, PackageId, MajorVersion, MinorVersion, Revision);
		}

        #endregion
    }

    #region Container Set

    /// <summary>
    /// Lösungen.
    /// </summary>
    [Serializable]
    public class Packages : DataContainerSet<Package>
    {
        #region Constructors

        /// <summary>
        /// Constructor.
        /// </summary>
        public Packages()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public Packages(IDataContainerElement element) : base(element)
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
            // An empty set prints "Packages: Count=0".
            return String.Format("Packages: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}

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
using static Renlarex.Shared.RealTimeData.Common.Enumerations;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using SD = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Funktionsaufrufe.
    /// </summary>
    [Serializable, MetadataType]
    public class FunctionCall : PackageBase
    {
        #region Public Constants and Variables
        #endregion

        #region Private Constants and Variables

        /// <summary>
        /// Names of the stored values that together form this element's key. Id is set on this
        /// class, while PartnerId and PackageId come from PackageBase. Changing any of the three
        /// changes which element this is.
        /// </summary>
        private static readonly string[] _keyElements = new[] { "Id", "PartnerId", "PackageId" };

        #endregion

        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public FunctionCall()
        {
            // The parameterless base constructor runs first. Initialize then sets the key names
            // and fills the two default values, the same as the capacity constructor does.
            Initialize();
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        public FunctionCall(int capacity, int childrenCapacity)
			: base(capacity, childrenCapacity)
        {
            Initialize();
        }

		/// <summary>
		/// Constructor.
		/// </summary>
		/// <param name="container"></param>
		public FunctionCall(IDataContainerElement container)
			: base( container)
		{
			// Only the key names are set here. Initialize is not called, so this constructor fills
			// neither Type nor RefreshAutomatically; their values come from whatever the container
			// holds.
			SetKeyElements(_keyElements);
		}

        /// <summary>
        /// Constructor helper.
        /// </summary>
        private void Initialize()
        {
            // The key names are set before any value is filled. Every instance built through the
            // default or capacity constructor therefore has its key defined first.
            SetKeyElements(_keyElements);
            // This matches the DefaultValue on the Type property, so a new call starts as
            // FunctionCallType.Vba. With that type, Validate("VbaCall") requires a non-empty
            // VbaCall.
            Fill("Type", FunctionCallType.Vba);
            Fill("RefreshAutomatically", false);
        }

        #endregion

        #region Public Properties

        [MetadataProperty(IsIndex = true)]
        public string Id
        {
            get
            {
                return GetValue<string>("Id");
            }
            set
            {
                this["Id"] = value;
                // Id is one of the key names, so the key change is reported after the new value
                // has been stored.
                OnKeyChanged();
            }
        }

        [MetadataProperty(DefaultValue = FunctionCallType.Vba)]
        public FunctionCallType Type
        {
            get
            {
                return GetValue<FunctionCallType>("Type");
            }
            set
            {
                this["Type"] = value;
            }
        }

        [MetadataProperty]
        public string VbaCall
        {
            get
            {
                return GetValue<string>("VbaCall");
            }
            set
            {
                this["VbaCall"] = value;
            }
        }

        [MetadataProperty]
        public bool RefreshAutomatically
        {
            get
            {
                return GetValue<bool>("RefreshAutomatically");
            }
            set
            {
                this["RefreshAutomatically"] = value;
            }
        }

        #endregion

        #region Public Methods

        /// <summary>
        /// Validate this instance.
        /// </summary>
        public override void Validate()
        {
            // The names are checked one at a time in this order, each through Validate(string). A
            // throw from any check ends the sequence, so the names after it go unchecked.
            Validate("PartnerId");
            Validate("PackageId");
            Validate("Id");
            Validate("VbaCall");
            Validate("ServiceName");
            Validate("Parameters");
        }

		/// <summary>
		/// Evaluates validation result.
		/// </summary>
		public override SortedList<string, ValidationException> EvalValidate()
		{
			// Starts from the base result and adds the same six names that Validate checks. A
			// SortedList orders its entries by their string key, not by the order of these calls.
			SortedList<string, ValidationException> result = base.EvalValidate();

		    EvalValidate(result, "PartnerId");
		    EvalValidate(result, "PackageId");
		    EvalValidate(result, "Id");
		    EvalValidate(result, "VbaCall");
		    EvalValidate(result, "ServiceName");
		    EvalValidate(result, "Parameters");
			return result;
		}

		/// <summary>
		/// Validate property.
		/// </summary>
		/// <param name="propertyName">Property name.</param>
		public override void Validate(string propertyName)
		{
			// The base checks run first for every name, so the cases below only add rules specific
			// to function calls.
			base.Validate(propertyName);

			switch (propertyName)
			{
				case "Id":
				    ValidationHelper.NullValidation("Id", Id);
				    // Id must be non-null and is limited to 50 characters.
				    ValidationHelper.StringLengthValidation("Id", Id, 50);
				    break;
                case "VbaCall":
                    // The non-empty rule applies only to Vba and Drop. For example, Type = Drop
                    // with VbaCall = "" throws ValidationNullException("VbaCall"). Any other type
                    // accepts an empty VbaCall here.
                    if (Type == FunctionCallType.Vba ||  Type == FunctionCallType.Drop)
                    {
                        if (String.IsNullOrEmpty(VbaCall))
                            throw new ValidationNullException("VbaCall");
                    }
                    break;
			}
		}

		/// <summary>
		/// Description.
		/// </summary>
		/// <returns></returns>
		public override string ToString()
		{
			// For example, Id "X" with Type Vba gives "FunctionCall: Id=X, Type=Vba, KeyValue="
			// followed by the base KeyValue.
			return String.Format("FunctionCall: Id={0}, Type={1}, KeyValue={2}",
				Id, Type.ToString(), KeyValue);
		}

        #endregion
    }

    #region Container Set

    /// <summary>
    /// FunctionCalls.
    /// </summary>
    [Serializable]
    public class FunctionCalls : DataContainerSet<FunctionCall>
    {
        #region Constructors

        /// <summary>
        /// Default constructor.
        /// </summary>
        public FunctionCalls()
        {
            // nothing to do here.
        }

        /// <summary>
        /// Constructor.
        /// </summary>
        /// <param name="element"></param>
        public FunctionCalls(IDataContainerElement element)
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
            // Count comes from the DataContainerSet base, so an empty set prints "FunctionCalls:
            // Count=0".
            return String.Format("FunctionCalls: Count={0}", Count);
        }

        #endregion
    }

    #endregion
}

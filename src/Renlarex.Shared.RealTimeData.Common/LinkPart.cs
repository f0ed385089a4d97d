using System;
using System.Xml.Serialization;
using System.Xml.Schema;
using System.Collections.Generic;

using Renlarex.Core.Data;

using Renlarex.Shared.RealTimeData.Common.Utilities;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.Properties;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;

using Renlarex.Shared.SData.Schema;

using SDataContractAttributes = Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// Serializable class representation of a part for prime applications, which stores a list of <see cref="LicensedElement"/>.
    /// Each element represents a link to another part or application function.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class LinkPart : Part
    {
        /// <summary>
        /// Matches the three values filled in by Initialize, so the attribute capacity covers them
        /// on top of the caller's request.
        /// </summary>
        private const int DefaultValuesCount = 3;

        #region [ Constructors and Initialize ] 
        /// <summary>
        /// Create a new instance of <see cref="LinkPart"/>.
        /// </summary>
        public LinkPart()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Creates a new instance of <see cref="LinkPart"/>
        /// </summary>
        /// <param name="capacity">Initialized number of child attributes</param>
        /// <param name="childrenCapacity">Initialized number of child elements</param>
        public LinkPart(int capacity, int childrenCapacity) : base(capacity + DefaultValuesCount, childrenCapacity) 
        {
            // Defaults are only filled for new instances; the container constructor skips this so
            // that loaded values are not overwritten.
            Initialize();
        }

        /// <summary>
        /// Creates a new instance of <see cref="LinkPart"/>.
        /// </summary>
        /// <param name="container">base element for this class.</param>
        public LinkPart(IDataContainerElement container) : base(container)
        {
        }

        /// <summary>
        /// Sets the initial values for this part.
        /// </summary>
        void Initialize()
        {
            // [ Default values ]
            Fill("Type", Enumerations.PartType.Link);
            // Filled as false so a new link part does not allow user-defined URLs until it is
            // switched on.
            Fill("IsUserDefinedUrlAllowed", false);
            Fill("IsAvailableForControlCenter", true);
        }
        #endregion

        #region [ Properties ]
        /// <summary>
        /// If True, the part is creatable by the user; supported by control center.
        /// </summary>
        [MetadataProperty(DefaultValue = false)]
        public bool IsUserDefinedUrlAllowed
        {
            get { return GetValue<bool>("IsUserDefinedUrlAllowed"); }
            set { this["IsUserDefinedUrlAllowed"] = value; }
        }

        /// <summary>
        /// The user can chose between HTML, TEXT, Diagramm and ... presentation.
        /// </summary>
        public Enumerations.LinkPartPresentation Presentation
        {
            get { return GetValue<Enumerations.LinkPartPresentation>("Presentation"); }
            set { this["Presentation"] = value; }
        }

        /// <summary>
        /// List of <see cref="LinkPartLinks"/>
        /// </summary>
        public LinkPartLinks Links 
        {
            // The getter supplies an empty set when none is stored, so callers can enumerate
            // without a null check.
            get { return GetChild<LinkPartLinks>("Links", () => new LinkPartLinks()); }
            set { SetChild(value, "Links"); }
        }

        /// <summary>
        /// Subset of <see cref="LinkPartLinks"/>, which can be determined in control center.
        /// </summary>
        public LinkPartLinks ConfiguredLinks
        {
            // Kept as a separate child from Links, so changes to one set do not appear in the
            // other.
            get { return GetChild<LinkPartLinks>("ConfiguredLinks", () => new LinkPartLinks()); }
            set { SetChild(value, "ConfiguredLinks"); }
        }

        /// <summary>
        /// List of <see cref="Groups"/>, which can be used for filtering <see cref="LinkPartLinks"/>
        /// </summary>
        public Groups UserGroups 
        {
            get { return GetChild<Groups>("UserGroups", () => new Groups()); }
            set { SetChild(value, "UserGroups"); }
        }
        #endregion

        #region [ Validation ]
        /// <summary>
        /// Validates all properties against their individual restrictions and throws an exception if a restriction is violated.
        /// </summary>
        public override void Validate()
        {
            // Base checks run first, and the three Part limits below are then applied with this
            // class's own ranges.
            base.Validate();

            // [ Part ]
            Validate("Height");
            Validate("MinimumHeight");
            Validate("Refresh");
        }

        /// <summary>
        /// Validates all properties against their individual restrictions and returns exceptions for violated restrictions.
        /// </summary>
        /// <returns>SortedList of all exceptions keyed by validation field names.</returns>
        public override SortedList<string, ValidationException> EvalValidate()
        {
            // [ get base results ]
            var evalResult = base.EvalValidate();

            // [ merge results ]
            EvalValidate(evalResult, "Height");
            EvalValidate(evalResult, "MinimumHeight");
            EvalValidate(evalResult, "Refresh");

            // [ return merged results ]
            return evalResult;
        }

        /// <summary>
        /// Validates the given property against it's individual restrictions and throws an exception if a restriction is violated.
        /// <para/>
        /// If no restriction exist for the given property, this method returns immediately without any action.
        /// </summary>
        /// <param name="propertyName">Name of the property to validate.</param>
        public override void Validate(string propertyName)
        {
            base.Validate(propertyName);

            // Any other property name falls through without a check here, after the base check has
            // run.
            switch (propertyName)
            {
                case "Height":
                    // Allowed range is 80 to 760; both ends are assumed inclusive, as in
                    // ValidationHelper.ValidateRange.
                    ValidationHelper.ValidateRange("Height", Height, MetadataConstants.MinPartHeight, MetadataConstants.MaxPartHeight);
                    break;

                case "MinimumHeight":
                    ValidationHelper.ValidateRange("MinimumHeight", MinimumHeight, MetadataConstants.MinPartHeight, MetadataConstants.MaxMinHeight);
                    break;

                case "Refresh":
                    // Allowed range is -1 to 120.
                    ValidationHelper.ValidateRange("Refresh", Refresh, MetadataConstants.MinRefresh, MetadataConstants.MaxRefresh);
                    break;
            }
        }
        #endregion

        /// <summary>
        /// String representation of the part
        /// </summary>
        /// <returns>String representation of the part</returns>
        public override string ToString()
        {
            return string.Format("LinkPart: Name={0}, KeyValue={1}", Name, KeyValue);
        }

        #region [ Metadata Callback ]
        public override void OnBeforeInsert()
        {
            base.OnBeforeInsert();
            // Inserts and updates share the same save logic, so each runs the base hook and then
            // OnBeforeSave.
            OnBeforeSave();
        }

        public override void OnBeforeUpdate()
        {
            base.OnBeforeUpdate();
            OnBeforeSave();
        }

        public override void OnBeforeSave()
        {
            base.OnBeforeSave();
            // Forced to true on every save, so any false value set earlier is never persisted.
            IsAvailableForControlCenter = true;
        }
        #endregion
    }
}

/*
 * Describes a browser part: it adds URL, no-connection-file and link-handling settings to the
 * general part data inherited from Part, and checks them. All values are read and written by
 * string key through the inherited GetValue and indexer, so each property name must match the key
 * used in Initialize and in the validation switch. The parameterless and capacity constructors
 * seed defaults after Part's own defaults; the container constructor seeds none. Validate throws
 * at the first failing property, while EvalValidate gathers failures into a sorted list, and both
 * reach the per-property checks through the virtual Validate(string). BrowserParts is the typed
 * collection of these parts.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.RealTimeData.Common.MetadataSchema;
using Renlarex.Shared.RealTimeData.Common.SDataContractAttributes;

namespace Renlarex.Shared.RealTimeData.Common
{
    /// <summary>
    /// The NET model class for a BROWSER Part.
    /// </summary>
    [Serializable]
    [MetadataType]
    public class BrowserPart : Part {

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="BrowserPart"/> class.
        /// </summary>
        public BrowserPart() : this(0, 0) { }

        /// <summary>
        /// Initializes a new instance of the <see cref="BrowserPart"/> class.
        /// </summary>
        /// <param name="capacity">The capacity.</param>
        /// <param name="childrenCapacity">The children capacity.</param>
        public BrowserPart(int capacity, int childrenCapacity) : base(capacity + BrowserPart.DefaultValuesCount, childrenCapacity) {
            // Runs after Part's constructor, so Part's defaults are already filled. For
            // BrowserPart() the chain is this(0, 0), then Part(0 + 5, 0), then LicensedElement(5 +
            // 11 = 16, 0), which gives room for the 16 filled defaults.
            this.Initialize();
        }

        /// <summary>
        /// No Initialize call here, so the browser defaults are not filled and every value comes
        /// from the wrapped container.
        /// </summary>
        public BrowserPart(Renlarex.Core.Data.IDataContainerElement container) : base(container) {
        }

        #endregion

        #region Class fields

        /// <summary>
        /// Equals the five Fill calls in Initialize; adding a default there without raising this
        /// leaves the capacity hint one short.
        /// </summary>
        private const int DefaultValuesCount = 5;

        #endregion

        #region Class methods

        private void Initialize() {
            // Part.Initialize has already filled Type with List; this later call supplies Browser
            // for this subclass.
            this.Fill("Type", Enumerations.PartType.Browser);
            this.Fill("IsUrlLocal", false);
            this.Fill("FollowLinks", false);
            this.Fill("ShowHeadlinesOnly", false);
            this.Fill("IsAvailableForControlCenter", false);
        }

        #endregion

        #region Properties

        /// <summary>
        /// Url, UrlA and UrlCH are each checked by ValidateUri, so an empty value passes and a
        /// non-empty one must parse as an absolute URI.
        /// </summary>
        [MetadataProperty]
        public string Url {
            get { return this.GetValue<string>("Url"); }
            set { this["Url"] = value; }
        }
        [MetadataProperty]
        public string UrlA {
            get { return this.GetValue<string>("UrlA"); }
            set { this["UrlA"] = value; }
        }
        [MetadataProperty]
        public string UrlCH {
            get { return this.GetValue<string>("UrlCH"); }
            set { this["UrlCH"] = value; }
        }
        [MetadataProperty(DefaultValue = false)]
        public bool IsUrlLocal {
            get { return this.GetValue<bool>("IsUrlLocal"); }
            set { this["IsUrlLocal"] = value; }
        }
        [MetadataProperty(DefaultValue = false)]
        public bool FollowLinks {
            get { return this.GetValue<bool>("FollowLinks"); }
            set { this["FollowLinks"] = value; }
        }
        [MetadataProperty(DefaultValue = false)]
        public bool ShowHeadlinesOnly {
            get { return this.GetValue<bool>("ShowHeadlinesOnly"); }
            set { this["ShowHeadlinesOnly"] = value; }
        }
        /// <summary>
        /// The three no-connection-file values are only length-checked against
        /// MetadataConstants.MaxNoConnectionFileLenght; nothing checks their format.
        /// </summary>
        [MetadataProperty]
        public string NoConnectionFile {
            get { return this.GetValue<string>("NoConnectionFile"); }
            set { this["NoConnectionFile"] = value; }
        }
        [MetadataProperty]
        public string NoConnectionFileA {
            get { return this.GetValue<string>("NoConnectionFileA"); }
            set { this["NoConnectionFileA"] = value; }
        }
        [MetadataProperty]
        public string NoConnectionFileCH {
            get { return this.GetValue<string>("NoConnectionFileCH"); }
            set { this["NoConnectionFileCH"] = value; }
        }
        /// <summary>
        /// These three flags carry no MetadataProperty attribute, are not filled in Initialize and
        /// are not validated; an unset key comes back through GetValue&lt;bool&gt;.
        /// </summary>
        public bool CanUserEditUrl {
            get { return this.GetValue<bool>("CanUserEditUrl"); }
            set { this["CanUserEditUrl"] = value; }
        }
        public bool CanUserEditFollowLinks {
            get { return this.GetValue<bool>("CanUserEditFollowLinks"); }
            set { this["CanUserEditFollowLinks"] = value; }
        }
        public bool IsSageAktuell {
            get { return this.GetValue<bool>("IsSageAktuell"); }
            set { this["IsSageAktuell"] = value; }
        }

        #endregion

        #region IValidatable implementation

        /// <summary>
        /// Validates this instance.
        /// Throws an exception if this instance is not valid.
        /// </summary>
        public override void Validate() {
            // Part.Validate() calls this.Validate(name) for its own names, and virtual dispatch
            // sends those calls here first, where base.Validate(propertyName) handles them. The
            // browser checks then run after all of Part's checks.
            base.Validate();
            this.Validate("Url");
            this.Validate("UrlA");
            this.Validate("UrlCH");
            this.Validate("NoConnectionFile");
            this.Validate("NoConnectionFileA");
            this.Validate("NoConnectionFileCH");
            // Height and MinimumHeight belong to Part, but only this override range-checks them.
            this.Validate("Height");
            this.Validate("MinimumHeight");
        }

        /// <summary>
        /// Returns a Sorted List of all exceptions that occurred during validation. 
        /// </summary>
        /// <returns></returns>
        public override SortedList<string, ValidationException> EvalValidate() {
            // The base list is filled first, and the browser properties are then added to the same
            // collection, which is returned as one result.
            SortedList<string, ValidationException> collectedExceptions = base.EvalValidate();
            this.EvalValidate(collectedExceptions, "Url");
            this.EvalValidate(collectedExceptions, "UrlA");
            this.EvalValidate(collectedExceptions, "UrlCH");
            this.EvalValidate(collectedExceptions, "NoConnectionFile");
            this.EvalValidate(collectedExceptions, "NoConnectionFileA");
            this.EvalValidate(collectedExceptions, "NoConnectionFileCH");
            this.EvalValidate(collectedExceptions, "Height");
            this.EvalValidate(collectedExceptions, "MinimumHeight");
            return collectedExceptions;
        }

        /// <summary>
        /// Validate property by given name.
        /// Throws an exception if validation failed.
        /// </summary>
        /// <param name="propertyName">Name of the property.</param>
        public override void Validate(string propertyName) {
            // The base check runs first for every name, so a Part property such as Title still
            // gets Part's rules. Names with no case below fall through with only those base
            // checks.
            base.Validate(propertyName);
            switch (propertyName) {
                case "Url":
                    this.ValidateUri("Url", this.Url);
                    break;
                case "UrlA":
                    this.ValidateUri("UrlA", this.UrlA);
                    break;
                case "UrlCH":
                    this.ValidateUri("UrlCH", this.UrlCH);
                    break;
                case "NoConnectionFile":
                    ValidationHelper.StringLengthValidation("NoConnectionFile", this.NoConnectionFile, MetadataConstants.MaxNoConnectionFileLenght);
                    break;
                case "NoConnectionFileA":
                    ValidationHelper.StringLengthValidation("NoConnectionFileA", this.NoConnectionFileA, MetadataConstants.MaxNoConnectionFileLenght);
                    break;
                case "NoConnectionFileCH":
                    ValidationHelper.StringLengthValidation("NoConnectionFileCH", this.NoConnectionFileCH, MetadataConstants.MaxNoConnectionFileLenght);
                    break;
                case "Height":
                    // Part's default Height of 300 must lie between MinPartHeight and
                    // MaxPartHeight.
                    ValidationHelper.ValidateRange("Height", this.Height, MetadataConstants.MinPartHeight, MetadataConstants.MaxPartHeight);
                    break;
                case "MinimumHeight":
                    // The upper bound here is MaxMinHeight rather than MaxPartHeight, so the
                    // minimum has its own ceiling. The default of 120 comes from Part.Initialize.
                    ValidationHelper.ValidateRange("MinimumHeight", this.MinimumHeight, MetadataConstants.MinPartHeight, MetadataConstants.MaxMinHeight);
                    break;
            }
        }

        private void ValidateUri(string propertyName, string url) {
            // A null or empty URL passes without any check, which lets the URL fields stay blank.
            if (!string.IsNullOrEmpty(url)) {
                // check for forbidden extensions
                if ( url.ToLower().Contains(".exe\"") || url.ToLower().Contains(".exe ") || url.ToLower().EndsWith(".exe")) {
                    throw new ValidationException(propertyName, url, "Invalid URL.");
                }

                Uri uri;
                // UriKind.Absolute rejects relative text such as docs/index.html, so a value needs
                // a scheme or a rooted form. Both failures give the same "Invalid URL." message.
                if (!Uri.TryCreate(url, UriKind.Absolute, out uri)) {
                    throw new ValidationException(propertyName, url, "Invalid URL.");
                }
            }
        }

        #endregion

        public override string ToString()
        {
            // Shows only Name and KeyValue, not the URLs, for short log and debugger output.
            return string.Format("BrowserPart: Name={0}, KeyValue={1}",
                this.Name, this.KeyValue);
        }
    }

    /// <summary>
    /// The NET container class for a list of BROWSER parts.
    /// </summary>
    [Serializable]
    public class BrowserParts : Renlarex.Core.Data.DataContainerSet<BrowserPart> {

        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref="BrowserParts"/> class.
        /// </summary>
        public BrowserParts() { }

        /// <summary>
        /// Initializes a new instance of the <see cref="BrowserParts"/> class.
        /// </summary>
        /// <param name="element">The element.</param>
        public BrowserParts(Renlarex.Core.Data.IDataContainerElement element) : base(element) { }

        #endregion

        /// <summary>
        /// Reports only the element count of the inherited collection.
        /// </summary>
        public override string ToString()
        {
            return string.Format("BrowserParts: Count={0}",
                this.Count);
        }
    }
}

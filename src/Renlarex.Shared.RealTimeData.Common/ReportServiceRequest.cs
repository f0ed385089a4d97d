namespace Renlarex.Shared.RealTimeData.Common
{
    using System;

    using Renlarex.Core.Data;

    /// <summary>
    /// 	Report service request.
    /// </summary>
    [Serializable]
    public class ReportServiceRequest : DataContainer
    {
        /// <summary>
        /// 	Initializes a new instance of the <see cref="ReportServiceRequest"/> class.
        /// </summary>
        public ReportServiceRequest()
        {
        }

        /// <summary>
        /// 	Initializes a new instance of the <see cref="ReportServiceRequest"/> class.
        /// </summary>
        /// <param name="container"> The wrapper to base this instance on. </param>
        public ReportServiceRequest(IDataContainerElement container) : base(container)
        {
        }

        /// <summary>
        /// 	Gets or sets the key.
        /// </summary>
        /// <value> The key. </value>
        public string Key
        {
            get
            {
                // Stored under the literal key "Key"; renaming this string breaks reading of
                // requests already serialized with it.
                return (GetValue<string>("Key"));
            }

            set
            {
                this["Key"] = value;
            }
        }

        /// <summary>
        /// Gets or sets a value indicating whether this instance is preview.
        /// </summary>
        /// <value><c>true</c> if this instance is preview; otherwise, <c>false</c>.</value>
        public bool IsPreview
        {
            get
            {
                // Read through GetValue, so a request that never set the flag reports the default
                // of bool, false.
                return (GetValue<bool>("IsPreview"));
            }

            set
            {
                this["IsPreview"] = value;
            }
        }

        /// <summary>
        /// 	Gets or sets the named parameters.
        /// </summary>
        /// <value> The named parameters. </value>
        public NamedParameters NamedParameters
        {
            get
            {
                // The factory runs only when no "NamedParameters" child exists, so reading this
                // property on a fresh request yields an empty set rather than null.
                NamedParameters parameters = this.GetChild<NamedParameters>("NamedParameters", () => new NamedParameters());
                return (parameters);
            }

            set
            {
                // Replaces the whole child set; callers that only add entries should go through
                // the getter instead.
                this.SetChild(value, "NamedParameters");
            }
        }
    }
}

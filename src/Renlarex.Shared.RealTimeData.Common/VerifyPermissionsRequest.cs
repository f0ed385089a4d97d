namespace Renlarex.Shared.RealTimeData.Common
{
    #region Using

    using System;

    using Renlarex.Core.Data;

    #endregion Using

    /// <summary>
    /// Verify permissions request wrapper class
    /// </summary>
    [Serializable]
    public class VerifyPermissionsRequest : DataContainer
    {
        #region Constructors

        /// <summary>
        /// Default Constructor
        /// </summary>
        public VerifyPermissionsRequest()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        ///     <param name="container">Container object</param>
        public VerifyPermissionsRequest(IDataContainerElement container)
            : base(container)
        {
        }

        #endregion Constructors

        #region Publics

        /// <summary>
        /// Application Token
        /// </summary>
        public string ApplicationToken
        {
            get { return GetValue<string>("ApplicationToken"); }
            set
            {
                // The token is stored as a field and also set as the container's KeyValue, so
                // assigning it identifies the request by its token. Both must be set together.
                this["ApplicationToken"] = value;
                KeyValue = value;
            }
        }

        #endregion Publics
    }
}

namespace Renlarex.Shared.RealTimeData.Common
{
    #region Using

    using System;

    using Renlarex.Core.Data;

    #endregion Using

    /// <summary>
    /// Verify permissions wrapper class
    /// </summary>
    [Serializable]
    public class VerifyPermissions : DataContainer
    {
        #region Constructor

        /// <summary>
        /// Default constructor
        /// </summary>
        public VerifyPermissions()
            : this(0, 0)
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="capacity">Capacity.</param>
        /// <param name="childrenCapacity">Children capacity.</param>
        public VerifyPermissions(int capacity, int childrenCapacity)
            : base(capacity, childrenCapacity)
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="container">Container object</param>
        public VerifyPermissions(IDataContainerElement container)
            : base(container)
        {
        }

        #endregion Constructor

        #region Publics

        /// <summary>
        /// Verify Permissions - Request
        /// </summary>
        public VerifyPermissionsRequest request
        {
            // The request is stored as a child container under the key "request". Null is returned
            // when it has not been set, depending on GetChild.
            get { return GetChild<VerifyPermissionsRequest>("request"); }
            set { SetChild(value, "request"); }
        }

        /// <summary>
        /// Verify Permissions - Response
        /// </summary>
        public VerifyPermissionsResponse response
        {
            // The response is a separate child under the key "response", so a request and its
            // result can travel in one container.
            get { return GetChild<VerifyPermissionsResponse>("response"); }
            set { SetChild(value, "response"); }
        }

        #endregion Publics
    }
}

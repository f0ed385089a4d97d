namespace Renlarex.Shared.RealTimeData.Common
{
    #region Using

    using System;

    using Renlarex.Core.Data;

    #endregion Using

    /// <summary>
    /// Verify permissions response wrapper class
    /// </summary>
    [Serializable]
    public class VerifyPermissionsResponse : DataContainer
    {
        #region Constructors

        /// <summary>
        /// Default Constructor
        /// </summary>
        public VerifyPermissionsResponse()
        {
        }

        /// <summary>
        /// Constructor
        /// </summary>
        /// <param name="container">Container object</param>
        public VerifyPermissionsResponse(IDataContainerElement container)
            : base(container)
        {
        }

        #endregion Constructors

        #region Publics

        /// <summary>
        /// Message
        /// </summary>
        public string Message
        {
            // The message is read and written through the container's "Message" field.
            get { return GetValue<string>("Message"); }
            set { this["Message"] = value; }
        }

        /// <summary>
        /// Success
        /// </summary>
        public bool Success
        {
            // The success flag is read through GetValue<bool> from the "Success" field, so whether
            // an unset flag reads as false or throws depends on GetValue.
            get { return GetValue<bool>("Success"); }
            set { this["Success"] = value; }
        }

        #endregion Publics
    }
}

/*
 * Builds exception messages from resource strings followed by a support-contact note; the
 * overloads differ in whether an inner exception's message is appended or a caller's message
 * replaces the default.
 */
using System;
using Renlarex.Shared.RealTimeData.Common.Properties;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    public class UserFriendlyException : Exception
    {
        public UserFriendlyException()
            : base(Resources.UserFriendlyExceptionMessage + " " + Resources.PleaseContactYourSupport)
        {
        }

        /// <summary>
        /// The inner message follows a "||" separator; a null ex throws NullReferenceException
        /// while the message is built.
        /// </summary>
        public UserFriendlyException(Exception ex)
            : base(Resources.UserFriendlyExceptionMessage + " " + Resources.PleaseContactYourSupport + "||" + ex.Message, ex)
        {
        }

        /// <summary>
        /// The caller's message is used as-is, without the resource text.
        /// </summary>
        public UserFriendlyException(string message, Exception ex)
            : base(message, ex)
        {
        }
    }
}

/*
 * An exception carrying a user-facing message plus optional friendly and technical details. The
 * wrapping constructors fill TechnicalDetails from the inner exception's ToString only when the
 * ApplicationContext has FaultDetails set; otherwise they use an empty string. The parameterless
 * constructor leaves both detail properties null.
 */
using System;

namespace Renlarex.Shared.RealTimeData.Common.Exceptions
{
    public class UserFriendlyClientException : Exception
    {
        public UserFriendlyClientException() : base(UserFriendlyExceptionMessage) { }

        public UserFriendlyClientException(Exception ex, ApplicationContext appContext)
            : base(UserFriendlyExceptionMessage, ex)
        {
            BuildTechDetails(ex, appContext);
        }

        public UserFriendlyClientException(string userFriendlyMessage, Exception ex, ApplicationContext appContext)
            : base(userFriendlyMessage, ex)
        {
            BuildTechDetails(ex, appContext);
        }

        public UserFriendlyClientException(string userFriendlyMessage, string userFriendlyDetails, Exception ex, ApplicationContext appContext)
            : base(userFriendlyMessage, ex)
        {
            UserFriendlyDetails = userFriendlyDetails;
            BuildTechDetails(ex, appContext);
        }

        /// <summary>
        /// Takes the technical text directly instead of from an exception. It is gated by
        /// FaultDetails in the same way as BuildTechDetails.
        /// </summary>
        public UserFriendlyClientException(string userFriendlyMessage, string userFriendlyDetails, string technicalDetails, ApplicationContext appContext)
            : base(userFriendlyMessage)
        {
            bool useTechnicalDetails = appContext == null ? false : appContext.FaultDetails;
            TechnicalDetails = useTechnicalDetails ? technicalDetails : "";
            UserFriendlyDetails = userFriendlyDetails;
        }

        public string UserFriendlyDetails { get; private set; }

        public string TechnicalDetails { get; private set; }

        public static string UserFriendlyExceptionMessage
        {
            // Rebuilt on each access from two resource strings joined by a single space.
            get { return Properties.Resources.UserFriendlyExceptionMessage + " " + Properties.Resources.PleaseContactYourSupport; }
        }

        private void BuildTechDetails(Exception ex, ApplicationContext appContext)
        {
            // A null context counts as "no details", so TechnicalDetails becomes empty instead of
            // the constructor failing.
            bool useDetails = appContext == null ? false : appContext.FaultDetails;
            TechnicalDetails = useDetails ? ex.ToString() : "";
        }
    }
}

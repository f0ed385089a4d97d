/*
 * Builds the custom header set sent with each SData request from an ApplicationContext and copies
 * it onto a request. It also composes localized, multi-line error messages for internal server
 * errors, status codes and host name lookup failures. RequestHeaders is a case-insensitive
 * dictionary whose AddItem overwrites an existing key, so a header added twice keeps its last
 * value.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Text;

using Renlarex.Core.Logging;
using Renlarex.Shared.RealTimeData.Common;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.SData;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.ControlCenter.SDataClient.Properties;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal static partial class Extensions {
        /// <summary>
        /// Header names that GetCustomHeaders fills; RequestHeaders compares them ignoring case.
        /// </summary>
        internal const string ApplicationIdHeader = "X-ApplicationId";
        internal const string ContextTokenHeader = "X-ContextToken";
        internal const string SubContextHeader = "X-SubContext";
        internal const string PartContextHeader = "X-PartContext";
        internal const string ApplicationDateHeader = "X-ApplicationDate";
        internal const string ApplicationYearHeader = "X-ApplicationYear";
        internal const string MachineNameHeader = "X-MachineName";
        internal const string DetailDialogContextHeader = "X-DetailDialogContext";
        /// <summary>
        /// A null header set adds nothing; otherwise each pair goes to the request's CustomHeaders
        /// in enumeration order.
        /// </summary>
        internal static void SetCustomHeaders(this SDataBaseRequest request, RequestHeaders headers) {
            if (headers == null)
                return;
            foreach (var header in headers)
                request.CustomHeaders.Add(header.Key, header.Value);
        }
        /// <summary>
        /// Reading context properties on a null appContext throws NullReferenceException.
        /// ToShortDateString uses the current culture, so the date text follows the client's
        /// regional format. The machine name comes from the local process, not from the context.
        /// </summary>
        internal static RequestHeaders GetCustomHeaders(this ApplicationContext appContext) 
        {  
            var headers = new RequestHeaders(); 
            headers.AddItem(ApplicationIdHeader, appContext.ApplicationId);
            headers.AddItem(ContextTokenHeader, appContext.Token);
            headers.AddItem(SubContextHeader, appContext.SubContext);
            headers.AddItem(PartContextHeader, appContext.PartContext);
            headers.AddItem(ApplicationYearHeader, appContext.ApplicationYear.ToString());
            headers.AddItem(ApplicationDateHeader, appContext.ApplicationDate.ToShortDateString());
            headers.AddItem(MachineNameHeader, Environment.MachineName);
            headers.AddItem(DetailDialogContextHeader, appContext.DetailDialogContext);

            return headers;
        }
        /// <summary>
        /// Layout: the first line is the formatted RequestCoultNotBeProcessed text with errorCode.
        /// With reasons, a blank line, the PossibleReasons heading and one reason per line follow,
        /// and the help hint comes after another blank line. Without reasons, the hint goes
        /// directly on the next line.
        /// </summary>
        private static ServerInternalError CreateServerInternalException(Exception innerEx, string errorCode, bool addInfoInHelp, params string[] possibleReasons) {

            var messageBuilder = new StringBuilder();
            messageBuilder.Append(Resources.RequestCoultNotBeProcessedFormat(errorCode));
            if (possibleReasons != null && possibleReasons.Length > 0) {
                messageBuilder.AppendLine().AppendLine();
                messageBuilder.Append(Resources.PossibleReasons);
                foreach (var reasson in possibleReasons) {
                    messageBuilder.AppendLine().Append(reasson);
                }

                if(addInfoInHelp)
            	    messageBuilder.AppendLine().AppendLine().Append(Resources.ExtendedInfoInTroubleshooting);
        	} else if(addInfoInHelp)
                messageBuilder.AppendLine().Append(Resources.ExtendedInfoInTroubleshooting);

            return new ServerInternalError(messageBuilder.ToString(), innerEx);
        }

        private static string GetSDataStatusCodeAsUserFriendlyString(SDataStatusCode sDataStatusCode) {
            // Codes at or above ExtendedInfoAvailable show only their name. Lower codes show
            // number and name, in the same "number (name)" form as the HTTP helper below.
            return sDataStatusCode >= SDataStatusCode.ExtendedInfoAvailable ? sDataStatusCode.ToString() : string.Format("{0} ({1})", (int)sDataStatusCode, sDataStatusCode);
        }

        private static string GetHttpStatusCodeAsUserFriendlyString(HttpStatusCode httpStatusCode) {
            // For example, HttpStatusCode.NotFound becomes "404 (NotFound)".
            return string.Format("{0} ({1})", (int)httpStatusCode, httpStatusCode);
        }

        /// <summary>
        /// Returns an exception rather than throwing it. If building the detailed message or the
        /// host name fails, it logs a warning and falls back to a plain ClientException that wraps
        /// the original WebException.
        /// </summary>
        private static ClientException HandleNameResolutionFailure(WebException exception, string url) {

            try {
                var messageBuilder = new StringBuilder();
                // The text starts with two line breaks so that it stands apart from the
                // exception's own message.
                messageBuilder.AppendLine().AppendLine();
                messageBuilder.Append(Resources.PossibleReasons).AppendLine();
                messageBuilder.Append(Resources.NameResolutionFailureReasson);
                messageBuilder.AppendLine().AppendLine().Append(Resources.ExtendedInfoInTroubleshooting);

                return new ClientNameResolutionFailureException(exception, GetHostname(url), messageBuilder.ToString());
            }
            catch (Exception ex) {
                TraceLog.Logger.LogWarning(() => string.Format("Die Informationen zum Namensauflösungsfehler nicht ermittelt werden. {0}", ex));
                return new ClientException(exception);
            }
        }

        private static string GetHostname(string url) {
            try {
                return new Uri(url).DnsSafeHost;
            }
            catch (Exception ex) {
                TraceLog.Logger.LogWarning(() => string.Format("Der Hostname konnte nicht ermittelt werden. {0}", ex));
                return url;
            }
        }
    }

    /// <summary>
    /// Keys ignore case under the invariant culture. AddItem replaces the value of an existing key
    /// instead of throwing as Add would, so AddItem("x-applicationid", v) after "X-ApplicationId"
    /// overwrites it.
    /// </summary>
    internal class RequestHeaders : Dictionary<string, string> {
        public RequestHeaders()
            : base(StringComparer.InvariantCultureIgnoreCase) {
        }

        public void AddItem(string key, string value) {
            if (this.ContainsKey(key))
                this[key] = value;
            else
                this.Add(key, value);
        }
    }
}

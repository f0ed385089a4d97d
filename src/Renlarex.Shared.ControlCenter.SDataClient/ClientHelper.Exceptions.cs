// The mapping of app-server request failures that ServiceExecutionContext and ServiceProvider call
// (HandleAppServerRequestException); it joins the helpers beside it in ClientHelper.cs, which
// build the messages but had no entry point.
using System;
using System.Net;
using Renlarex.Shared.RealTimeData.Common.Exceptions;
using Renlarex.Shared.SData.Client;
using Renlarex.Shared.SData.Client.Core;
using Renlarex.Shared.ControlCenter.SDataClient.Properties;

namespace Renlarex.Shared.ControlCenter.SDataClient {
    internal static partial class Extensions {
        /// <summary>
        /// Turns a failure of a request to the app server at url into the exception shown to the
        /// user: an unknown host name gives a name resolution failure, another transport failure a
        /// client exception, a server error (5xx) an internal error with its possible reasons, a
        /// rejected sign-in (401) an internal error naming the credentials. Anything else, a
        /// failed connection and cancellation, is returned unchanged.
        /// </summary>
        internal static Exception HandleAppServerRequestException(this Exception ex, string url) {
            var aggregate = ex as AggregateException;
            if (aggregate != null && aggregate.InnerExceptions.Count == 1)
                return aggregate.InnerExceptions[0].HandleAppServerRequestException(url);

            // A failed connection passes unchanged, so that the request loop of
            // ServiceExecutionContext can try another app server.
            if (ex is ServerConnectionException)
                return ex;

            var web = ex as WebException;
            if (web != null) {
                if (web.Status == WebExceptionStatus.NameResolutionFailure)
                    return HandleNameResolutionFailure(web, url);
                if (web.Status != WebExceptionStatus.RequestCanceled)
                    return new ClientException(web);
                return ex;
            }

            var diagnoses = ex as SDataClientDiagnosesException;
            if (diagnoses != null && diagnoses.Response != null) {
                var status = diagnoses.Response.HttpStatusCode;
                if (status == HttpStatusCode.Unauthorized)
                    return CreateServerInternalException(ex, GetHttpStatusCodeAsUserFriendlyString(status), false, Resources.UserNamePasswordInvalid);
                if ((int)status >= 500) {
                    var code = diagnoses.Response.SDataStatusCode != (int)status
                        ? GetSDataStatusCodeAsUserFriendlyString((SDataStatusCode)diagnoses.Response.SDataStatusCode)
                        : GetHttpStatusCodeAsUserFriendlyString(status);
                    return CreateServerInternalException(ex, code, true, Resources.AppServerDamaged, Resources.DatabaseConnectionFailed, Resources.DatabaseNotShared, Resources.ElementDefinitionInvalid);
                }
            }

            return ex;
        }
    }
}

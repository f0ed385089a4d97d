/*
 * Builds, but does not throw, the exceptions the engine uses. Each one gets its message from the
 * resource class, formatted with the given id, name or length. Every factory passes its exception
 * through TraceException, and the caller has to throw what it gets back. The return type is
 * Exception, so the concrete type is not visible at the call site.
 */
using System;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Tools;
using Renlarex.Licensing.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    internal static class EngineExceptionMananger
    {
        /// <summary>
        /// Returns its argument unchanged. Every factory below goes through this method, so it is
        /// the one point that all created engine exceptions pass.
        /// </summary>
        internal static Exception TraceException(Exception e)
        {
            return e;
        }

        internal static Exception ArgumentNull(string parameterName)
        {
            return TraceException(new ArgumentNullException(parameterName));
        }

        internal static Exception InvalidSession()
        {
            return TraceException(new InvalidOperationException(Resources.InvalidSessionErrorMessage));
        }

        internal static Exception MandantNotExists(short id)
        {
            return TraceException(new MandantException(Resources.MandantNotExistsErrorFormat(id)));
        }

        internal static Exception MandantInvalidCountryLicense(short countryId)
        {
            return TraceException(new MandantException(Resources.InvalidCountryLicenseErrorFormat(countryId)));
        }

        /// <summary>
        /// Unlike the Mandant factories, this one produces a MultiUserException, and its message
        /// names the locking user.
        /// </summary>
        internal static Exception MandantEngineLocked(string lockUser)
        {
            return TraceException(new MultiUserException(Resources.EngineLockedErrorFormat(lockUser)));
        }

        internal static Exception MandantInitSecurityFailed()
        {
            return TraceException(new MandantException(Resources.InitializeSecurityError));
        }

        internal static Exception MandantIsOpen(short id)
        {
            return TraceException(new MandantException(Resources.MandantIsOpenedFormat(id)));
        }

        internal static Exception InvalidLicense(string reason)
        {
            return TraceException(new InvalidLicenseException(reason));
        }

        /// <summary>
        /// The message names both the device and the application id.
        /// </summary>
        internal static Exception MissingDeviceSettings(string deviceName, string applicationId)
        {
            var devEx = new GenericDeviceConnectException(Resources.MissingDeviceSettingsErrorFormat(deviceName, applicationId));

            return TraceException(devEx);
        }

        internal static Exception CheckCodeSecurityFailed()
        {
            return TraceException(new SessionException(Resources.CheckSecurityError));
        }

        /// <summary>
        /// The length limit is written into the message text.
        /// </summary>
        internal static Exception OdbcLoginNotPossible(short maxLength)
        {
            return TraceException(new SessionException(Resources.OdbcLoginNotPossibleFormat(maxLength)));
        }

        internal static Exception InvalidNamedUser(string userName)
        {
            return TraceException(new SessionException(Resources.InvalidNamedUserFormat(userName)));
        }
    }
}

/*
 * Builds, but does not throw, the exceptions raised while connecting a main device, so callers
 * write throw with the returned value. Argument errors become the standard ArgumentNullException
 * and ArgumentOutOfRangeException. Every database failure becomes a GenericDeviceConnectException
 * that pairs one of the private numeric codes with a localized message from Resources, filled with
 * the database, user or version details given. Each factory passes its exception through
 * TraceException before returning it.
 */
namespace Renlarex.OfficeLine.Data.Devices
{
    using System;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Devices.Main.Properties;

    internal static class MainDeviceExceptionManager
    {
        /// <summary>
        /// These are the codes handed to GenericDeviceConnectException. Each factory below uses
        /// exactly one of them, whichever message text it picks.
        /// </summary>
        private const int DatabasePropTableMissingError = 1007;
        private const int DatabasePropTitleMissingError = 1008;
        private const int DatabaseLockedError = 1009;
        private const int DatabaseSysUserError = 1011;
        private const int DatabaseOpenCurrUserError = 1013;
        private const int DatabaseOpenError = 1015;
        private const int DatabaseOpenSysUserError = 1018;
        private const int DatabaseNewSysUserError = 1019;
        private const int DatabaseOpenUserDescriptionError = 1028;
        private const int DatabaseOpenInvalidSysAdminCredentialsError = 1029;
        private const int DatabaseOpenMissingSettingsError = 1030;
        private const int DatabaseRevisionNotSupportedError = 1031;
        private const int DatabaseVersionNotSupportedError = 1032;

        /// <summary>
        /// Returns the same exception instance it receives, so wrapping a result in it does not
        /// change what the caller throws.
        /// </summary>
        internal static Exception TraceException(Exception e)
        {
            return e;
        }

        internal static Exception ArgumentNull(string parameterName)
        {
            return TraceException(new ArgumentNullException(parameterName));
        }

        internal static Exception ArgumentOutOfRange(string parameterName)
        {
            return TraceException(new ArgumentOutOfRangeException(parameterName));
        }

        /// <summary>
        /// A null or empty user name selects the integrated-login message, which names only the
        /// database; otherwise the message names both database and user. Both cases carry the code
        /// DatabaseOpenError.
        /// </summary>
        internal static Exception DatabaseOpenFailed(string databaseName, string userName)
        {
            string text;
            if (string.IsNullOrEmpty(userName))
            {
                text = Resources.DatabaseOpenIntegratedLoginErrorFormat(databaseName);
            }
            else
            {
                text = Resources.DatabaseOpenErrorFormat(databaseName, userName);
            }
            return TraceException(new GenericDeviceConnectException(DatabaseOpenError, text));
        }

        internal static Exception DatabaseOpenInvalidUser()
        {
            return TraceException(new GenericDeviceConnectException(DatabaseOpenCurrUserError, Resources.DatabaseOpenCurrUserError));
        }

        internal static Exception DatabaseOpenInvalidUserDescription()
        {
            return TraceException(new GenericDeviceConnectException(DatabaseOpenUserDescriptionError, Resources.DatabaseOpenUserDescriptionError));
        }

        internal static Exception DatabaseOpenMissingSystemUser()
        {
            return TraceException(new GenericDeviceConnectException(DatabaseSysUserError, Resources.DatabaseSysUserError));
        }

        internal static Exception DatabaseOpenInvalidSystemUser()
        {
            // Each '|' in the resource text is replaced by Environment.NewLine before the
            // exception is built.
            string invalidSystemUserMessage = Resources.DatabaseOpenInvalidSysAdminCredentialsError.Replace("|", Environment.NewLine);
            return TraceException(new GenericDeviceConnectException(DatabaseOpenInvalidSysAdminCredentialsError, invalidSystemUserMessage));
        }

        internal static Exception DatabaseOpenSystemUserFailed()
        {
            return TraceException(new GenericDeviceConnectException(DatabaseOpenSysUserError, Resources.DatabaseOpenSysUserError));
        }

        internal static Exception DatabaseOpenInternalUserCreationFailed()
        {
            return TraceException(new GenericDeviceConnectException(DatabaseNewSysUserError, Resources.DatabaseNewSysUserError));
        }

        internal static Exception DatabaseOpenMissingSettings(string dataSourceName)
        {
            return TraceException(new GenericDeviceConnectException(DatabaseOpenMissingSettingsError, Resources.DatabaseOpenMissingSettingsErrorFormat(dataSourceName)));
        }

        /// <summary>
        /// Uses the DatabaseLocked code and message, formatted with the database name.
        /// </summary>
        internal static Exception DatabaseInvalidAdminTx(string databaseName)
        {
            return TraceException(new GenericDeviceConnectException(DatabaseLockedError, Resources.DatabaseLockedErrorFormat(databaseName)));
        }

        /// <summary>
        /// Maps to the missing property-table code and message, while DatabaseNotInitialized below
        /// maps to the missing-title one. Both insert only the database name.
        /// </summary>
        internal static Exception DatabaseIncompatible(string databaseName)
        {
            return TraceException(new GenericDeviceConnectException(DatabasePropTableMissingError, Resources.DatabasePropTableMissingErrorFormat(databaseName)));
        }

        internal static Exception DatabaseNotInitialized(string databaseName)
        {
            return TraceException(new GenericDeviceConnectException(DatabasePropTitleMissingError, Resources.DatabasePropTitleMissingErrorFormat(databaseName)));
        }

        /// <summary>
        /// Arguments fill placeholders 0 to 3 in the order database version, database revision,
        /// application version, application revision.
        /// </summary>
        internal static Exception DatabaseRevisionNotSupported(string databaseVersion, int databaseRevision, string appVersion, int appRevision)
        {
            return TraceException(new GenericDeviceConnectException(DatabaseRevisionNotSupportedError, Resources.DatabaseRevisionNotSupportedErrorFormat(databaseVersion, databaseRevision, appVersion, appRevision)));
        }

        /// <summary>
        /// Works like the revision check but with only the two version strings, as placeholders 0
        /// and 1.
        /// </summary>
        internal static Exception DatabaseVersionNotSupported(string databaseVersion, string appVersion)
        {
            return TraceException(new GenericDeviceConnectException(DatabaseVersionNotSupportedError, Resources.DatabaseVersionNotSupportedFormat(databaseVersion, appVersion)));
        }
    }
}

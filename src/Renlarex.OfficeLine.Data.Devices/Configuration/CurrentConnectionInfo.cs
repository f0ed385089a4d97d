/*
 * Stores, reads and deletes one per-application value in the current user's configuration. Every
 * read and write is keyed by application id and passes through Protection, with the user name as
 * second argument. An empty encrypted result is stored by deleting the value.
 */
using System;
using System.Runtime.CompilerServices;
using Renlarex.OfficeLine.Internal;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.Configuration
{
    public static class CurrentConnectionInfo
    {
        private const string olConnInfo = "ELBELORConnInfo";

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static string GetConnectionInfo(string applicationId, string userName)
        {
            // A missing value falls back to the encrypted form of an empty string, so it decrypts
            // the same way as a stored empty entry.
            return Protection.DecryptConnectionInfo((string)ConfigurationAccess.CurrentUserConfig.QueryValue(applicationId, olConnInfo, Protection.EncryptConnectionInfo("", userName)), userName);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public static bool SetConnectionInfo(string applicationId, string userName, string pwd)
        {
            // When encryption yields null or empty, nothing is written and any older value is
            // removed instead.
            if (String.IsNullOrEmpty(Protection.EncryptConnectionInfo(pwd, userName)))
                ResetConnectionInfo(applicationId);
            else
                ConfigurationAccess.CurrentUserConfig.SetValue(applicationId, olConnInfo, Protection.EncryptConnectionInfo(pwd, userName));
            // Both setters report true unconditionally; failures surface only as exceptions from
            // the configuration access.
            return true;
        }

        public static bool ResetConnectionInfo(string applicationId)
        {
            ConfigurationAccess.CurrentUserConfig.DeleteValue(applicationId, olConnInfo);
            return true;
        }
    }
}

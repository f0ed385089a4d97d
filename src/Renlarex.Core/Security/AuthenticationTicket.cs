/*
 * Base for the ticket types. It holds the name, the validation flag and the access hash, which
 * subclasses set through protected setters, plus a claims dictionary keyed by the names in
 * ClaimNames or by any other key. The base Credentials pairs the name with an empty password, and
 * subclasses may override it.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.Core.Security
{
    [Serializable]
    public abstract class AuthenticationTicket : IAuthenticationTicket
    {
        #region Ctors and Dtors

        protected AuthenticationTicket()
        {
        }

        #endregion Ctors and Dtors

        #region Feature name constants

        /// <summary>
        /// Keys for the Claims dictionary. They are static readonly fields and not constants, so
        /// they cannot serve as switch case labels.
        /// </summary>
        public static class ClaimNames
        {
            #region Public static fields

            public static readonly string DataSourceID    = "DataSourceID";
            public static readonly string MandantID       = "MandantID";
            public static readonly string UserID          = "UserID";
            public static readonly string Password        = "Password";
            public static readonly string Contract        = "Contract";
            public static readonly string ContextType     = "ContextType";
            public static readonly string Dataset         = "Dataset";
            public static readonly string ApplicationID   = "ApplicationID";

            #endregion
        }

        #endregion

        #region Local variables

        /// <summary>
        /// Uses the default case-sensitive comparer. Claims hands out this same instance, so
        /// callers can add or change entries directly.
        /// </summary>
        private readonly Dictionary<string, string> _claimsDictionary = new Dictionary<string, string>();

        #endregion

        #region IAuthenticationTicket Members

        public bool IsValidated { get; protected set; }

        public string Name { get; protected set; }

        public string AccessHash { get; protected set; }

        public Dictionary<string, string> Claims
        {
            get { return _claimsDictionary; }
        }

        public virtual INamePassword Credentials()
        {
            return new Renlarex.Core.Tools.NamePasswordCredential(this.Name, string.Empty);
        }

        #endregion
    }
}

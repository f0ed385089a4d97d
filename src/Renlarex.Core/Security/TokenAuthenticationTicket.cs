/*
 * Builds a ticket from an existing bootstrap ticket plus an access token. It takes over the
 * bootstrap claims and name, with an optional replacement name, and counts as validated only when
 * a non-blank token is given. The token is stored in the claims under its own key, and Token reads
 * it back from there.
 */
using System;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Security
{
    [Serializable]
    public class TokenAuthenticationTicket: AuthenticationTicket
    {
        #region Ctors and Dtors

        public TokenAuthenticationTicket(IAuthenticationTicket bootstrapTicket, string token)
        {
            Initialize(bootstrapTicket, token, null);
        }


        public TokenAuthenticationTicket(IAuthenticationTicket bootstrapTicket, string token, string applicationUserName)
        {
            Initialize(bootstrapTicket, token, applicationUserName);
        }

        #endregion Ctors and Dtors

        #region Private Methods

        private void Initialize (IAuthenticationTicket bootstrapTicket, string token, string applicationUserName)
        {
            if (bootstrapTicket == null)
            {
                // With no bootstrap ticket nothing is set, which leaves a ticket with a null name,
                // no claims and IsValidated false.
                return;
            }

            Name            = applicationUserName ?? bootstrapTicket.Name;
            BootstrapTicket = bootstrapTicket;

            // The access hash comes from the final name, so passing an application user name
            // changes the hash.
            AccessHash = HashGenerator.GenerateSHA1(Name);

            foreach (var item in bootstrapTicket.Claims)
            {
                Claims[item.Key] = item.Value;
            }

            if (!string.IsNullOrWhiteSpace(token))
            {
                // Written after the claims are copied, so it replaces any access_token claim
                // carried over from the bootstrap ticket.
                Claims[TokenClaimName] = token;
                IsValidated            = true;
            }
        }

        private const string TokenClaimName = "access_token";

        #endregion Private Methods

        #region Public Instance Properties

        public IAuthenticationTicket BootstrapTicket { get; private set; }

        public string Token
        {
            get { return this.GetClaimOrDefault(TokenClaimName, default(string)); }
        }

        #endregion Public Instance Properties
    }
}

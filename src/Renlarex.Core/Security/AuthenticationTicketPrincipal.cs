/*
 * Wraps an AuthenticationTicketIdentity as an IPrincipal whose role check reads a single role
 * claim from the underlying ticket.
 */
using System;
using System.Security.Principal;

namespace Renlarex.Core.Security
{
    [Serializable]
    public class AuthenticationTicketPrincipal : IPrincipal
    {
        #region Ctors and Dtors

        public AuthenticationTicketPrincipal(AuthenticationTicketIdentity identity)
        {
            _identity = identity;
        }

        #endregion

        #region Local variables

        private AuthenticationTicketIdentity _identity;

        #endregion Local variables

        #region IPrincipal Members

        public IIdentity Identity
        {
            get
            {
                return _identity;
            }
        }

        private readonly string RoleClaimName = "http://schemas.microsoft.com/ws/2008/06/identity/claims/role";

        public bool IsInRole(string role)
        {
            if (string.IsNullOrWhiteSpace(role))
            {
                return false;
            }

            if (_identity == null)
            {
                return false;
            }

            if (_identity.Ticket == null)
            {
                return false;
            }

            // A ticket holds only one role: the role claim's value, read with an empty string as
            // the default, must equal the requested role ignoring case. Blank roles were already
            // rejected above, so a missing claim never matches.
            return string.Compare(role, _identity.Ticket.GetClaimOrDefault(RoleClaimName, string.Empty), StringComparison.OrdinalIgnoreCase) == 0;
        }

        #endregion IPrincipal Members
    }
}

/*
 * Ticket built from an identity that has already been checked. It copies the identity's name and
 * authentication state and derives the access hash from the name; a null identity throws.
 */
using System;
using System.Security.Principal;
using Renlarex.Core.Tools;

namespace Renlarex.Core.Security
{
    [Serializable]
    public class ValidatedAuthenticationTicket : AuthenticationTicket
    {
        #region Ctors and Dtors

        public ValidatedAuthenticationTicket(IIdentity bootstrapIdentity)
        {
            if (bootstrapIdentity == null)
            {
                throw new ArgumentNullException("bootstrapIdentity");
            }

            BootstrapIdentity = bootstrapIdentity;
            IsValidated       = bootstrapIdentity.IsAuthenticated;
            Name              = bootstrapIdentity.Name;

            AccessHash = HashGenerator.GenerateSHA1(bootstrapIdentity.Name);
        }
        #endregion
        public IIdentity BootstrapIdentity { get; private set; }
    }
}

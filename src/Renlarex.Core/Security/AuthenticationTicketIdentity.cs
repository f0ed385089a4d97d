/*
 * Adapts an IAuthenticationTicket to IIdentity so the ticket can stand behind a principal. Each
 * member copes with a null ticket by returning null or false.
 */
using System;
using System.Security.Principal;

namespace Renlarex.Core.Security
{
    [Serializable]
    public class AuthenticationTicketIdentity : IIdentity
    {
        #region Ctors and Dtors

        public AuthenticationTicketIdentity(IAuthenticationTicket ticket)
        {
            _ticket = ticket;
        }

        #endregion

        #region Local variables

        private IAuthenticationTicket _ticket;

        #endregion Local variables

        #region IIdentity Members

        /// <summary>
        /// Fixed text, the same for every ticket type.
        /// </summary>
        public string AuthenticationType
        {
            get
            {
                return "Ticket";
            }
        }

        public bool IsAuthenticated
        {
            get
            {
                // Authenticated only when the ticket's own IsValidated flag is set; a null ticket
                // counts as not authenticated.
                return (_ticket != null && _ticket.IsValidated);
            }
        }

        public string Name
        {
            get
            {
                return _ticket == null ? null : _ticket.Name;
            }
        }

        #endregion IIdentity Members

        #region Public Instance Properties

        public string AccessHash
        {
            get
            {
                return _ticket == null ? null : _ticket.AccessHash;
            }
        }

        /// <summary>
        /// Exposed so the principal can read claims from the underlying ticket.
        /// </summary>
        public IAuthenticationTicket Ticket
        {
            get
            {
                return _ticket;
            }
        }

        #endregion Public Instance Properties
    }
}

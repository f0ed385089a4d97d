using System.Collections.Generic;

namespace Renlarex.Core.Security
{
    /// <summary>
    /// Result of a login, with user name, claims and an access hash.
    /// </summary>
    public interface IAuthenticationTicket
    {
        /// <summary>
        /// does the ticket validate the user or not
        /// </summary>
        bool IsValidated { get; }

        /// <summary>
        /// Returns the name and password carried by the ticket.
        /// </summary>
        INamePassword Credentials();

        /// <summary>
        /// Name de Nutzers
        /// </summary>
        string Name { get;}

        /// <summary>
        /// Dictionary für die Benutzerattribute, die im Ticket persistiert werden
        /// </summary>
        Dictionary<string, string> Claims { get; }

        /// <summary>
        /// Kennwort des Nutzers
        /// </summary>
        string AccessHash { get; }
    }
}

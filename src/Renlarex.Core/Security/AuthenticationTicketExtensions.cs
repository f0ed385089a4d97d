namespace Renlarex.Core.Security
{
    /// <summary>
    /// Reads claims of an <see cref="IAuthenticationTicket"/>.
    /// </summary>
    public static class AuthenticationTicketExtensions
    {
        /// <summary>
        /// The claim's value, or <paramref name="defaultValue"/> when the ticket has no claims or
        /// no claim of this name.
        /// </summary>
        public static string GetClaimOrDefault(this IAuthenticationTicket ticket, string name, string defaultValue)
        {
            string value;
            if (ticket == null || ticket.Claims == null || name == null || !ticket.Claims.TryGetValue(name, out value))
                return defaultValue;
            return value;
        }
    }
}

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Named-user roles (maintenance "Wartung", read-only client, full client, ...) that grant a
    /// user seats beyond the licensed clients.
    /// </summary>
    /// <remarks>
    /// The register of named users and its manipulation check belong to the licensing side, which
    /// is not part of this program. Without it no user holds a named-user role, so every caller
    /// takes its ordinary, licence-counted path.
    /// </remarks>
    public static class NamedUsers
    {
        public static NamedUserState GetNamedUserState(string userName, string role)
        {
            return NamedUserState.NotIsNamedUser;
        }
    }
}

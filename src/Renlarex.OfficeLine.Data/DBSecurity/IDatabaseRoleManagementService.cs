namespace Renlarex.OfficeLine.Contracts
{
    /// <summary>
    /// Manages the database roles and their members of a database.
    /// </summary>
    public interface IDatabaseRoleManagementService
    {
        bool CreateDatabaseRole(string roleName, string databaseName);
        bool RemoveDatabaseRole(string roleName, string databaseName);
        bool AddMemberToRole(string memberName, string roleName, string databaseName);
        bool RemoveMemberFromRole(string memberName, string roleName, string databaseName);
    }
}

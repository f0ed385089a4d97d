/*
 * Answers, for each user ID, the login and database rights and whether the user is deletable.
 */
namespace Renlarex.OfficeLine.Data
{
    public interface IDatabaseUserPossibilitiesProvider
    {
        bool CanManageLogins(string userId);
        bool CanManageDatabases(string userId);
        bool CanAdministrateDatabases(string userId);
    
        bool IsDeletable(string userId);
    }
}

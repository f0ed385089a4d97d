/*
 * Checks a password against a policy and returns the failure text through messages.
 */
namespace Renlarex.OfficeLine.Shared
{
    public interface IPasswordPolicy
    {
        bool CheckPassword(string password, out string messages);
    }
}

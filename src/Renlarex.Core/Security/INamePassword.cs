/*
 * Read-only pair of a name and a password, both strings.
 */
namespace Renlarex.Core.Security
{
    public interface INamePassword
    {
        string Password { get;}

        string Name { get; }   
    }
}

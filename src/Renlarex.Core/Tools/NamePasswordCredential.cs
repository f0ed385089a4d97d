/*
 * Holds a name and a password for INamePassword. The parameterless constructor starts both as
 * empty strings, the other stores its arguments as given, and the two Empty checks treat null and
 * empty alike.
 */
using Renlarex.Core.Security;

namespace Renlarex.Core.Tools
{
    public class NamePasswordCredential : INamePassword
    {
        public NamePasswordCredential()
        {
            Password = string.Empty;
            Name = string.Empty;
        }

        public NamePasswordCredential(string name, string password)
        {
            Name = name;
            Password = password;
        }

        public string Name { get; set; }

        public string Password { get; set; }

        public bool NameIsEmpty
        {
            get { return string.IsNullOrEmpty(Name); }
        }

        public bool PasswordIsEmpty
        {
            get { return string.IsNullOrEmpty(Password); }
        }
    }
}

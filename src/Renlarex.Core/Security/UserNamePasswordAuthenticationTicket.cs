using Renlarex.Core.Tools;
using System;

namespace Renlarex.Core.Security
{
    /// <summary>
    /// Authentication information for any type of authentication.
    /// </summary>
    /// <remarks>
    /// 
    /// When a call is made, this information is injected into implementation and should provide
    /// all that's needed to use the information.
    /// </remarks>
    [Serializable]
    public class UserNamePasswordAuthenticationTicket : AuthenticationTicket
    {
        #region Ctors and Dtors

        public UserNamePasswordAuthenticationTicket(string name, string password)
        {
            Name        = name;
            Password    = password;
            IsValidated = false;

            AccessHash = HashGenerator.GenerateSHA1((name ?? string.Empty) + "\0" + (password ?? string.Empty));
        }

        #endregion

        #region IAuthenticationTicket Members

        public string Password { get; private set; }

        public override INamePassword Credentials()
        {
            return new NamePasswordCredential(Name, Password);
        }

        #endregion
    }
}

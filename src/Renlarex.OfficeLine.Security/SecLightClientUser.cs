using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents a user and his connection to light clients. 
    /// </summary>
    public class SecLightClientUser
    {
        private string _username;

        private List<String> _lightClients;

        /// <summary>
        /// constructor of SecLightClientUser.
        /// </summary>
        /// <param name="username">username of the user</param>
        public SecLightClientUser(string username)
        {
            _username = username;
            _lightClients = new List<String>();
        }

        /// <summary>
        /// Property to store the username of a SecLightClientUser.
        /// </summary>
        public String Username
        {
            get
            {
                return _username;
            }
            set
            {
                _username = value;
            }
        }

        /// <summary>
        /// Returns a list of names of light clients where the user is a member of and which are used to calculate the rights of the user. 
        /// </summary>
        public List<String> LightClients
        {
            get
            {
                return _lightClients;
            }
        }

        /// <summary>
        /// Clears the client list; LightClients returns null afterwards.
        /// </summary>
        internal void Destroy()
        {
            _lightClients = null;
        }


    }
}

using System;
using System.Linq;
using System.Text.RegularExpressions;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents a group.
    /// </summary>
    public class SecGroup: SecPrincipal
    {
        private SecUsers _users;
        private SecGroups _groups;

        /// <summary>
        /// Returns a bound group with a null Name.
        /// </summary>
        internal static SecGroup Instance(OLSecurity securityRoot)
        {
            return Instance(securityRoot, null);
        }

        internal static SecGroup Instance(OLSecurity securityRoot, string name)
        {
            SecGroup grp = new SecGroup();
            grp.Create(securityRoot);
            grp.Name = name;
            return grp;
        }

        /// <summary>
        /// Returns user collection of current group.
        /// </summary>
        public SecUsers Users
        {
            get
            {
                if (_users == null)
                {
                    _users = new SecUsers();
                    // A failed Create leaves the field null so the next access tries again;
                    // callers can receive null.
                    if (!_users.Create(SecurityRoot, this.Name))
                    {
                        _users = null;
                    }
                }
                return _users;
            }
        }

        /// <summary>
        /// Returns the groups of current group.
        /// </summary>
        public SecGroups Groups
        {
            get
            {
                if (_groups == null)
                {
                    _groups = new SecGroups();
                    // Same retry-on-failure rule as Users; a null result makes
                    // IsGroupMemberInGroup throw.
                    if (!_groups.Create(SecurityRoot, "", this.Name))
                    {
                        _groups = null;
                    }
                }
                return _groups;
            }
        }

        /// <summary>
        /// Checks if groupName is a member of current group instance.
        /// </summary>
        /// <param name="groupName">Name of group.</param>
        /// <returns></returns>
        public bool IsGroupMemberInGroup(string groupName)
        {
            // Searches nested groups depth first; a cycle of groups containing each other would
            // recurse without end.
            if (this.Groups.Contains(groupName))
                return true;

            // check all sub groups
            return this.Groups.Any(group => group.IsGroupMemberInGroup(groupName));
        }

        /// <summary>
        /// Gets the type of the system user.
        /// </summary>
        /// <value>The user.</value>
        public override UserType UserType
        {
            get { return UserType.Group; }
        }

        /// <summary>
        /// Creates the specified OL security root.
        /// </summary>
        /// <param name="securityRoot">The OL security root.</param>
        protected internal override void Create(OLSecurity securityRoot)
        {
            // Clears cached members so a rebound group reloads them from the new root.
            _users = null;
            _groups = null;
            base.Create(securityRoot);
        }

        /// <summary>
        /// Destroys this instance.
        /// </summary>
        protected internal override void Destroy()
        {
            _users = null;
            _groups = null;
            base.Destroy();
        }
    }
}

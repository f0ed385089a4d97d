/*
 * Holds users in one of two modes chosen by the group name given to Create. With an empty name it
 * is the root list of all users, loaded through the principal strategy; with a group name it is
 * that group's member list, which starts empty and is filled through Add. Append and Delete behave
 * according to the mode, calling the strategy first and updating the cached lists and the root
 * revision only on success. Create must run before anything else, and after Destroy the list
 * cannot be used until Create runs again.
 */
using System;
using System.Collections.Generic;
using System.Security.Principal;
using System.Threading.Tasks;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Security
{
    public class SecUsers : IEnumerable<SecUser>
    {
        OLSecurity _securityRoot;
        string _parentGroupName;
        SecUserCollection _users = new SecUserCollection();
        #region Exposed interfaces

        public int Count => _users.Count;

        public SecUser this[int index] => _users[index];

        public SecUser this[string name] => _users[name];

        public bool Contains(string name)
        {
            return _users.Contains(name);
        }


        public SecUser TryGetItem(string name)
        {
            return _users.TryGetItem(name);
        }

        public bool TryGetItem(string name, out SecUser user)
        {
            return _users.TryGetValue(name, out user);
        }

        /// <summary>
        /// Root mode creates a new account; group mode only adds an existing root user to the group
        /// and ignores every argument except userName.
        /// </summary>
        public SecUser Append(string userName, string displayName, string description, string email, string sagePassport, bool usePasswordPolicy)
        {
            if (string.IsNullOrEmpty(_parentGroupName))
            {
                return AppendNew(userName, displayName, description, email, sagePassport, usePasswordPolicy);
            }

            return AppendExistingToGroup(userName);
        }

        private SecUser AppendNew(string userName, string displayName, string description, string email,
            string sagePassport, bool usePasswordPolicy)
        {
            // Returns null for a name already in the root list, with case and trailing spaces
            // ignored by the collection key.
            if (_securityRoot.Users.Contains(userName))
                return null;

            SecUser user = new SecUser();
            user.Create(_securityRoot);
            // Trailing spaces are trimmed so that the stored Name matches its key.
            user.Name = userName.TrimEnd();
            user.DisplayName = displayName;
            user.Description = description;
            user.Email = email;
            user.SagePassport = sagePassport;
            user.UsePasswordPolicy = usePasswordPolicy;

            // The user is cached and the revision raised only when the strategy returns non-null;
            // the new object is returned in either case.
            if (_securityRoot.PrincipalPolicy.PrincipalStrategy.AppendUser(user) != null)
            {
                _users.Add(user);
                _securityRoot.IncrementRevision();
            }

            return user;
        }

        private SecUser AppendExistingToGroup(string userName)
        {
            // The group list receives the same SecUser instance the root list holds.
            if (!_securityRoot.Users.TryGetItem(userName, out var user))
            {
                return null;
            }

            // dbo users may not be added group.
            if (StringHelper.EqualsIgnCase(user.DatabaseUserName, "dbo"))
            {
                return null;
            }

            if (_securityRoot.PrincipalPolicy.PrincipalStrategy.AppendUserToGroup(user, _parentGroupName))
            {
                _users.Add(user);
                // Both sides of the membership are updated so the group's user list and the user's
                // group list agree.
                user.Groups.Append(_parentGroupName);

                _securityRoot.IncrementRevision();
            }

            return user;
        }

        public bool Delete(int index)
        {
            return Delete(this[index]);
        }

        public bool Delete(string name)
        {
            return Delete(TryGetItem(name));
        }

        public bool Delete(string name, bool isTrustedSubSystem)
        {
            return Delete(TryGetItem(name), isTrustedSubSystem);
        }

        public bool Delete(SecUser user)
        {
            return Delete(user, false);
        }

        public bool Delete(SecUser user, bool isTrustedSubSystem)
        {
            if (user == null)
                return false;

            bool success;
            if (string.IsNullOrEmpty(_parentGroupName))
            {
                success = _securityRoot.PrincipalPolicy.PrincipalStrategy.RemoveUser(user);
                if (success)
                {
                    // A deleted account is also removed from every group's user list, since those
                    // lists hold the same instances.
                    foreach (SecGroup group in _securityRoot.Groups)
                    {
                        group.Users.Remove(user.Name);
                    }

                    _users.Remove(user);
                    _securityRoot.IncrementRevision();
                }
            }
            else
            {
                success = _securityRoot.PrincipalPolicy.PrincipalStrategy.RemoveUserFromGroup(user, _parentGroupName);
                if (success)
                {
                    _users.Remove(user);

                    // Calling Create on the user again clears its cached groups, so user.Groups
                    // reloads without this group.
                    user.Create(_securityRoot);

                    _securityRoot.IncrementRevision();
                }
            }


            return success;
        }

        #endregion Exposed interfaces

        #region Internal interfaces

        internal bool Create(OLSecurity securityRoot, string groupName)
        {
            // Blocks on CreateAsync through TaskHelper.RunSync.
            return TaskHelper.RunSync(() => CreateAsync(securityRoot, groupName));
        }

        internal async Task<bool> CreateAsync(OLSecurity securityRoot, string groupName)
        {
            // Destroy releases the previous users and detaches the root before rebinding.
            Destroy();
            _securityRoot = securityRoot;
            _parentGroupName = groupName;
            _users = new SecUserCollection();

            // Group lists are not loaded here; true is returned with an empty collection.
            if (!string.IsNullOrEmpty(_parentGroupName))
                return true;
            else
                return await _securityRoot.PrincipalPolicy.PrincipalStrategy.LoadUsersAsync(_users).ConfigureAwait(false);
        }

        internal void Destroy()
        {
            if (_users != null)
            {
                foreach (SecUser user in _users)
                {
                    user.Destroy();
                }
            }

            _securityRoot = null;
            _users = null;
        }

        internal void Remove(string name)
        {
            // The check keeps a missing name from reaching the collection's Remove.
            if (_users.Contains(name))
            {
                _users.Remove(name);
            }
        }

        internal void Add(SecUser user)
        {
            // Duplicates are skipped because KeyedCollection.Add throws on a key that is already
            // present.
            if (!_users.Contains(user.Name))
            {
                _users.Add(user);
            }
        }

        #endregion Internal interfaces

        #region IEnumerable Members

        public IEnumerator<SecUser> GetEnumerator()
        {
            return _users.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return _users.GetEnumerator();
        }

        #endregion IEnumerable Members
    }
}

using System;
using System.Collections.Generic;
using System.Threading;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Root of the permission model of one company database: clients (company access), users,
    /// groups, permissions with their options and rules, form permissions and light client users.
    /// Every Sec* object reaches the database and the other collections through this root.
    /// </summary>
    public class OLSecurity
    {
        #region Members

        private IGenericDevice _device;
        private IGenericDevice _globalDevice;
        private IGenericDevice _masterDevice;
        private IClientCallback _clientCallback;

        private SecPrincipalPolicy _principalPolicy;
        private SecUsers _users;
        private SecGroups _groups;
        private SecClients _clients;
        private SecPermissions _permissions;
        private SecFormPermissions _formPermissions;
        private SecLightClientUserCollection _lightClientUsers;

        private readonly ApplicationStateInfo _errors = new ApplicationStateInfo();
        private readonly Dictionary<String, SecUserCollection> _ntGroupMembership = new Dictionary<String, SecUserCollection>(StringComparer.OrdinalIgnoreCase);
        private Int32 _revision;

        #endregion

        /// <summary>
        /// Raised after the users and groups with their memberships have been loaded.
        /// </summary>
        public event EventHandler UserGroupsLoaded;

        #region Public Properties

        /// <summary>
        /// The company database all USysSecurity* tables are read from.
        /// </summary>
        public IGenericDevice Device => _device;

        /// <summary>
        /// The global database holding the fixed rights masks of the light clients; may be null,
        /// then no light client masks apply.
        /// </summary>
        public IGenericDevice GlobalDevice => _globalDevice;

        public IClientCallback ClientCallback => _clientCallback;

        public SecClients Clients => _clients;

        public SecGroups Groups => _groups;

        public SecUsers Users => _users;

        public SecPermissions Permissions => _permissions;

        public SecFormPermissions FormPermissions => _formPermissions;

        /// <summary>
        /// True if the user has the read right on the option of the permission in the mandant.
        /// </summary>
        public bool ValidateUserPrivilegeRead(string permissionName, string optionName, string userName, short mandantId)
        {
            return _permissions[permissionName].Options[optionName].ValidateUser(mandantId, UserRights.Read, userName);
        }

        public SecLightClientUserCollection LightClientUsers => _lightClientUsers;

        public ApplicationStateInfo Errors => _errors;

        /// <summary>
        /// Set when the customer selection failed; every option and form check is then denied.
        /// </summary>
        public Boolean CustomizationError { get; set; }

        /// <summary>
        /// Raised by every change of the security data.
        /// </summary>
        public Int32 Revision => _revision;

        internal SecPrincipalPolicy PrincipalPolicy => _principalPolicy;

        #endregion

        #region Public Methods

        public Boolean Create(IGenericDevice device, IGenericDevice globalDevice, OLSecurity template, IClientCallback clientCallback)
        {
            return Create(device, globalDevice, template, clientCallback, null);
        }

        /// <summary>
        /// Loads the security data of the database. With a template the users, groups and light
        /// client users already loaded by that root are taken over instead of being read again;
        /// clients and permissions are always read from this database. The master device is the
        /// elevated connection that creates users where the server requires one. Errors are
        /// appended to Errors and give false.
        /// </summary>
        public Boolean Create(IGenericDevice device, IGenericDevice globalDevice, OLSecurity template, IClientCallback clientCallback, IGenericDevice masterDevice)
        {
            return Create(device, globalDevice, template, clientCallback, masterDevice, root => SecPrincipalPolicyFactory.CreateInstance(root, () => root._masterDevice));
        }

        /// <summary>
        /// The principal policy comes from the given factory, which gets this root.
        /// </summary>
        internal Boolean Create(IGenericDevice device, IGenericDevice globalDevice, OLSecurity template, IClientCallback clientCallback, IGenericDevice masterDevice, Func<OLSecurity, SecPrincipalPolicy> policyFactory)
        {
            Destroy();

            _device = device;
            _globalDevice = globalDevice;
            _masterDevice = masterDevice;
            _clientCallback = clientCallback;

            try
            {
                _principalPolicy = policyFactory(this);

                if (template != null && template.Users != null && template.Groups != null)
                {
                    _users = template.Users;
                    _groups = template.Groups;
                    _lightClientUsers = template.LightClientUsers;
                    CustomizationError = template.CustomizationError;
                }
                else
                {
                    if (!LoadUsersAndGroups())
                    {
                        return false;
                    }

                    _lightClientUsers = LoadLightClientUsers();
                }

                _clients = new SecClients();
                if (!_clients.Create(this))
                {
                    return false;
                }

                _permissions = new SecPermissions();
                if (!_permissions.Create(this))
                {
                    return false;
                }

                _formPermissions = new SecFormPermissions();
                _formPermissions.Create(this);
            }
            catch (Exception ex)
            {
                _errors.AppendException(ex);
                return false;
            }

            UserGroupsLoaded?.Invoke(this, EventArgs.Empty);
            return true;
        }

        /// <summary>
        /// Drops every loaded collection; the root must be created again before further use.
        /// </summary>
        public void Destroy()
        {
            _clients?.Destroy();
            _permissions?.Destroy();
            _formPermissions?.Destroy();
            _clients = null;
            _permissions = null;
            _formPermissions = null;
            _users = null;
            _groups = null;
            _lightClientUsers = null;
            _principalPolicy = null;
            _ntGroupMembership.Clear();
            _device = null;
            _globalDevice = null;
            _masterDevice = null;
            _clientCallback = null;
        }

        /// <summary>
        /// The user itself followed by every NT group it belongs to, as users of this root; an
        /// unknown name still gives an entry of its own, so its groups are found.
        /// </summary>
        public SecUserCollection GetNTGroupMembership(String userName)
        {
            SecUserCollection membership;

            lock (_ntGroupMembership)
            {
                if (_ntGroupMembership.TryGetValue(userName, out membership))
                {
                    return membership;
                }
            }

            membership = new SecUserCollection();
            membership.Add(_users.TryGetItem(userName) ?? SecUser.Instance(this, userName));

            foreach (String ntGroup in _principalPolicy.PrincipalStrategy.LoadNtGroupMembership(userName))
            {
                if (!membership.Contains(ntGroup))
                {
                    membership.Add(_users.TryGetItem(ntGroup) ?? SecUser.Instance(this, ntGroup));
                }
            }

            lock (_ntGroupMembership)
            {
                _ntGroupMembership[userName] = membership;
            }

            return membership;
        }

        /// <summary>
        /// Application users that are not yet users of this database.
        /// </summary>
        public SecUserCollection GetAppendableUsers()
        {
            var appendable = new SecUserCollection();

            foreach (var applicationUser in _principalPolicy.ApplicationUserManager.GetApplicationUsers())
            {
                if (String.IsNullOrEmpty(applicationUser.Identifier) || _users.Contains(applicationUser.Identifier) || appendable.Contains(applicationUser.Identifier))
                {
                    continue;
                }

                appendable.Add(SecUser.Instance(this, applicationUser.Identifier));
            }

            return appendable;
        }

        /// <summary>
        /// Makes childGroup a member of parentGroup.
        /// </summary>
        public Boolean SetParentGroup(String parentGroup, String childGroup)
        {
            SecGroup parent = _groups.TryGetItem(parentGroup);
            SecGroup child = _groups.TryGetItem(childGroup);

            if (parent == null || child == null)
            {
                return false;
            }

            if (!_principalPolicy.PrincipalStrategy.AppendGroupToGroup(parent.Name, child.Name))
            {
                return false;
            }

            parent.Groups.Add(child);
            IncrementRevision();
            return true;
        }

        /// <summary>
        /// Removes childGroup from the members of parentGroup.
        /// </summary>
        public Boolean DropParentGroup(String parentGroup, String childGroup)
        {
            SecGroup parent = _groups.TryGetItem(parentGroup);

            if (parent == null)
            {
                return false;
            }

            if (!_principalPolicy.PrincipalStrategy.RemoveGroupFromGroup(parent.Name, childGroup))
            {
                return false;
            }

            parent.Groups.Remove(childGroup);
            IncrementRevision();
            return true;
        }

        public Boolean MoveUserData(String sourceUserName, String destinationUserName)
        {
            if (!_principalPolicy.PrincipalStrategy.MoveUserData(sourceUserName, destinationUserName))
            {
                return false;
            }

            IncrementRevision();
            return true;
        }

        public Boolean CopyUserData(String sourceUserName, String destinationUserName, Boolean skipDuplicateKeyErrors)
        {
            if (!_principalPolicy.PrincipalStrategy.CopyUserData(sourceUserName, destinationUserName, skipDuplicateKeyErrors))
            {
                return false;
            }

            IncrementRevision();
            return true;
        }

        public void RemoveUserData(String userName)
        {
            _principalPolicy.PrincipalStrategy.RemoveUserData(userName);
            IncrementRevision();
        }

        /// <summary>
        /// Marks the security data as changed; cached NT group memberships are read again.
        /// </summary>
        public void IncrementRevision()
        {
            Interlocked.Increment(ref _revision);

            lock (_ntGroupMembership)
            {
                _ntGroupMembership.Clear();
            }
        }

        #endregion

        #region Private Methods

        /// <summary>
        /// Users and groups come from the principal strategy; the role memberships are then put
        /// into the groups, a member being a group when a group of that name exists, else a user.
        /// </summary>
        private Boolean LoadUsersAndGroups()
        {
            _users = new SecUsers();
            if (!_users.Create(this, null))
            {
                return false;
            }

            _groups = new SecGroups();
            if (!_groups.Create(this, null, null))
            {
                return false;
            }

            foreach (SecGroupMember member in _principalPolicy.PrincipalStrategy.LoadGroupMembers())
            {
                SecGroup group = _groups.TryGetItem(member.GroupName);
                if (group == null || String.IsNullOrEmpty(member.MemberName))
                {
                    continue;
                }

                SecGroup memberGroup = _groups.TryGetItem(member.MemberName);
                if (memberGroup != null)
                {
                    group.Groups.Add(memberGroup);
                    continue;
                }

                SecUser memberUser = _users.TryGetItem(member.MemberName);
                if (memberUser != null)
                {
                    group.Users.Add(memberUser);
                }
            }

            return true;
        }

        /// <summary>
        /// A user belongs to a light client when the multi-user service holds him as a named user
        /// of it; the light clients are those with fixed rights masks in the global database.
        /// </summary>
        private SecLightClientUserCollection LoadLightClientUsers()
        {
            var lightClientUsers = new SecLightClientUserCollection();

            if (_globalDevice == null)
            {
                return lightClientUsers;
            }

            var lightClients = new List<String>();
            using (IGenericReader reader = _globalDevice.GenericConnection.ExecuteReader("SELECT DISTINCT UserName FROM " + SecOption.getFixedRightsTableName()))
            {
                while (reader.Read())
                {
                    lightClients.Add(reader.GetString(0));
                }
            }

            foreach (SecUser user in _users)
            {
                foreach (String lightClient in lightClients)
                {
                    if (NamedUsers.GetNamedUserState(user.Name, lightClient) != NamedUserState.Granted)
                    {
                        continue;
                    }

                    SecLightClientUser lightClientUser;
                    if (!lightClientUsers.TryGetValue(user.Name, out lightClientUser))
                    {
                        lightClientUser = new SecLightClientUser(user.Name);
                        lightClientUsers.Add(lightClientUser);
                    }

                    lightClientUser.LightClients.Add(lightClient);
                }
            }

            return lightClientUsers;
        }

        #endregion
    }
}

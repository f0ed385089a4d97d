using System;
using System.Collections.Generic;
using System.Text;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Licensing;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using Renlarex.Core.Tools;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// One security option of a permission, with its rights per user or group and its rights masks
    /// per light client. Both are loaded lazily from the database on first access.
    /// </summary>
    public class SecOption
    {
        #region private members

        /// <summary>
        /// GUID und rechte Guidposition in der Registry
        /// </summary>
        static String _guid = String.Empty;

        SecRightCollection _rightCollection;
        SecRightMaskCollection _rightMaskCollection;

        OLSecurity _securityRoot;

        string _permissionName;

        #endregion

        #region public members

        /// <summary>
        /// Name of the option
        /// </summary>
        public string Name { get; set; }

        /// <summary>
        /// Description of the option
        /// </summary>
        public string Description { get; set; }

        /// <summary>
        /// Mask of the option
        /// </summary>
        public Int16 Mask { get; set; }

        /// <summary>
        /// Updates the whole option (Description, mask).
        /// </summary>
        /// <returns>true: successful</returns>
        public bool Update()
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = @"UPDATE USysSecurityOptions SET
                                        RightsMask=@RightsMask,
                                        Description=@Description
                                    WHERE
                                        PermissionName=@PermissionName AND OptionName=@OptionName";
            command.AppendInParameter("RightsMask", typeof(Int16), Mask);
            command.AppendInParameter("Description", typeof(string), Description);
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("OptionName", typeof(string), Name);
            command.ExecuteNonQuery();

            return true;
        }

        /// <summary>
        /// Returns the rights for an user or group of the security option
        /// </summary>
        /// <param name="userType">Type of user</param>
        /// <param name="userName">Name of user or group. Use User.NTDOMAIN/User.NTUSER or Groups.NTDOMAIN for NT Users or Groups</param>
        /// <returns>The user rights</returns>
        public UserRightType GetRights(UserType userType, string userName)
        {
            // A user or group without an entry has no rights.
            SecRight right;
            if (RightCollection.TryGetValue(userType, userName, out right))
            {
                return (UserRightType)right.Rights;
            }
            return UserRightType.None;
        }

        /// <summary>
        /// Set the rights for an user or group of the security option
        /// </summary>
        /// <param name="userType">Type of user</param>
        /// <param name="userName">Name of user or group. Use User.NTDOMAIN/User.NTUSER or Groups.NTDOMAIN for NT Users or Groups</param>
        /// <param name="rights">The rights to assign</param>
        /// <returns>true: successful</returns>
        public bool SetRights(UserType userType, string userName, UserRightType rights)
        {
            SecRight right;
            if (RightCollection.TryGetValue(userType, userName, out right))
            {
                // right entry exists
                if (rights == UserRightType.None)
                {
                    // remove right
                    DeleteRight(userType, userName);
                    // The database row is deleted before the cache entry, so a failed delete
                    // leaves the cache untouched.
                    RightCollection.Remove(userType, userName);
                }
                else if (right.Rights != (Int16)rights)
                {
                    // update right
                    right.Rights = (Int16)rights;
                    UpdateRight(right);
                }
            }
            else
            {
                // Setting None for a user without an entry is a no-op, so no empty rows are
                // stored.
                if (rights != UserRightType.None)
                {
                    // insert right
                    right = new SecRight();
                    right.UserType = userType;
                    right.UserName = userName;
                    right.Rights = (Int16)rights;
                    // The cache entry is added before the insert; if the insert throws, the cache
                    // holds a right the database lacks.
                    RightCollection.Add(right);
                    InsertRight(right);
                }
            }
            return true;
        }

        /// <summary>
        /// Returns the mask (!) right for security option.
        /// </summary>
        /// <param name="lightClientName">name of the light client</param>
        /// <returns>the right mask for the light client.</returns>
        public UserRightType GetRightMasks(string lightClientName)
        {
            // An unknown light client yields None, which clears every bit when ANDed into the
            // combined mask.
            SecRightMask bitMask;
            if (RightMaskCollection.TryGetValue(lightClientName, out bitMask))
            {
                return (UserRightType)bitMask.Rights;
            }
            else
            {
                return UserRightType.None;
            }
        }


        /// <summary>
        /// Validates, if the user has specivied right.
        /// </summary>
        /// <param name="mandantId">mandant id for which the user should be validated</param>
        /// <param name="rightToValidate">right for witch the user should be validated</param>
        /// <param name="userName">name of the user to check.</param>
        /// <returns>true, if user has the right.</returns>
        public bool ValidateUser(Int16 mandantId, UserRights rightToValidate, string userName)
        {
            bool valid = false;
            int bits = 0;

            // Wenn die Kundenauswahl fehlgeschlagen ist, hat der Benutzer an dieser Stelle keine Rechte mehr
            if (_securityRoot.CustomizationError) return false;

            if (_securityRoot.GlobalDevice != null)
            {
                SecLightClientUser secLightClientUser;

                // Normale Subsriptions dürfen read-only in Light Clients
                if (SlsEntitlement.IsSubscriptionActive())
                {
                    // The registry value is read only while the cached value is empty, so a
                    // missing value is queried again on every call.
                    if (string.IsNullOrEmpty(_guid))
                        _guid = ConfigurationAccess.RemoteRegistry.QueryValueString(@"License", "ExecInformation", string.Empty);
                    // When this check matches, the user is registered as a member of
                    // "ReadOnlyClient", so that client's mask limits all later checks in this
                    // process.
                    if (string.IsNullOrEmpty(_guid) || _guid[9] == '9')
                    {
                        // An existing light client entry is not changed, so a user is registered
                        // only once.
                        if (!_securityRoot.LightClientUsers.Contains(userName))
                        {
                            SecLightClientUser user = new SecLightClientUser(userName);
                            user.LightClients.Add("ReadOnlyClient");
                            _securityRoot.LightClientUsers.Add(user);
                            Logger.LogInformation("SecOption.ValidateUser: Der Benutzer '{0}' wurde wegen abgelaufener Subskription als ReadOnly-User eingetragen.", userName);
                        }
                    }
                }

                // Ermittle Lightclient-Recht des Benutzers
                if (_securityRoot.LightClientUsers.TryGetValue(userName, out secLightClientUser))
                {
                    // sofern der Benutzer in den abgefragten Lightclients existiert, ermittle dessen Rechtemaske
                    bits = 240;
                    foreach (string lightClient in secLightClientUser.LightClients)
                    {
                        // Lade die Lightclient Rechtemasken
                        bits &= (int)GetRightMasks(lightClient);
                    }
                }
            }

            // Gibt es für diesen Benutzer ein individuelles Recht, dass soetwas verbietet?

            UserDeniedRights deniedRight = ToCorrespondingDeniedRight(rightToValidate);

            // Ermittle Mandanten-Recht des Benutzers
            ClientRights mandantenRight = _securityRoot.Clients.ValidateUser(mandantId, rightToValidate, userName);

            #region Supervisor-Mandanten-Benutzer

            // der Supervisor-Mandant ist unillimited und kann auch individuell nicht gesperrt werden.
            if (mandantenRight == ClientRights.Unlimited)
            {
                if (BitOperations.IsTrue(bits, (int)deniedRight)) return false;

                return true;
            }

            #endregion

            #region Readonly Mandanten-Benutzer

            // Read-only clients are refused when a light client mask denies the right or when bit
            // 16 is set in the "ReadOnlyClient" mask.
            if (mandantenRight == ClientRights.ReadOnly)
            {
                if ((BitOperations.IsTrue(bits, (int)deniedRight))
                    || BitOperations.IsTrue((int)GetRightMasks("ReadOnlyClient"), 16))
                    return false;
                return true;
            }

            #endregion

            #region keine spezielle Mandanten-Rolle

            // For other roles, every NT identity of the user and each of its groups is checked.
            // One denied bit anywhere returns false at once; otherwise one grant anywhere is
            // enough.
            if (mandantenRight != ClientRights.None)
            {
                int userRights;

                // Sonderfall, es wird auf ein Recht None geprüft. 
                // Falls die Mandanten- und lightclientrights es zugestellt haben, dann ist None nicht mehr erlaubt
                if (rightToValidate == UserRights.None)
                {
                    return false;
                }

                // Jeder Benutzer kann in unterschiedlichen NT Gruppen sein.
                // Jeder NT Group können unterschiedliche Rechte gegeben werden
                // Der Benutzer hat alle Rechte aller Gruppen, falls die Gruppe das Recht zugeteilt hat.
                // Ausnahme bilden die DeniedRights, die ein bestimmtes Recht verbieten.
                // Am Schluss wird überprüft, ob es für die Option ein Recht gibt, welches einem Benutzer oder einer Gruppe
                // explizit verbietet. Hat er dieses, so hat er nicht dieses Recht.

                // Jetzt stehen noch die lichtclient und die rechteerlaubung.
                // wenn der Benutzer die rechte hat, und auch die clients die Rechte haben
                // sind nur rechte erlaubt, welche sowohl die clients als auch der Benutzer mitgibt.

                foreach (SecUser user in _securityRoot.GetNTGroupMembership(userName))
                {
                    // The light client bits are ORed into the user's own rights, so a denied bit
                    // in any mask applies to every identity.
                    userRights = (int)GetRights(UserType.User, user.Name) | bits;

                    if (BitOperations.IsTrue(userRights, (int)deniedRight)) return false;
                    if (BitOperations.IsTrue(userRights, (int)rightToValidate)) valid = true;

                    foreach (SecGroup group in user.Groups)
                    {
                        // Group rights are checked without the light client bits.
                        int groupRights = (int)GetRights(UserType.Group, group.Name);

                        if (BitOperations.IsTrue(groupRights, (int)deniedRight)) return false;
                        if (BitOperations.IsTrue(groupRights, (int)rightToValidate)) valid = true;
                    }
                }
                return valid;
            }


            #endregion

            // A client role of None grants nothing.
            return false;
        }


        /// <summary>
        /// Validates, if the given group has the right.
        /// </summary>
        /// <param name="mandantId">mandant id for which the group should be validated</param>
        /// <param name="rightToValidate">right for witch the group should be validated</param>
        /// <param name="groupName">name of the group to check.</param>
        /// <returns>true, if group has the right.</returns>
        public bool ValidateGroup(Int16 mandantId, UserRights rightToValidate, string groupName)
        {
            bool valid = false;

            ClientRights mandantenRight = _securityRoot.Clients.ValidateGroup(mandantId, rightToValidate, groupName);
            // Unlimited clients always pass for groups, with no denied right checked.
            if (mandantenRight == ClientRights.Unlimited)
            {
                // Supervisor-Mandant -> Unlimited
                return true;
            }
            else if (mandantenRight == ClientRights.ReadOnly)
            {
                // Readonly Mandant: Readonly oder KEIN PRIVATER MANDANT
                if (BitOperations.IsTrue((int)GetRightMasks("ReadOnlyClient"), 16)) return false;
                return true;
            }

            if (rightToValidate == UserRights.None ||
                mandantenRight == ClientRights.None)
            {
                return false;
            }

            // prüfe auf explizite Verbotsrechte für die Gruppe
            UserDeniedRights deniedRight = ToCorrespondingDeniedRight(rightToValidate);

            // prüfe auf direkte Rechte der Gruppe
            int groupRights = (int)GetRights(UserType.Group, groupName);
            if (BitOperations.IsTrue(groupRights, (int)deniedRight)) return false;
            if (BitOperations.IsTrue(groupRights, (int)rightToValidate)) valid = true;

            // prüfe auf Rechte einer übergeordneten Gruppe
            foreach (SecGroup group in _securityRoot.Groups)
            {
                // Containing groups are found by scanning all global groups, so every group that
                // has this one as a member contributes.
                if (group.IsGroupMemberInGroup(groupName))
                {
                    groupRights = (int)GetRights(UserType.Group, group.Name);
                    if (BitOperations.IsTrue(groupRights, (int)deniedRight)) return false;
                    if (BitOperations.IsTrue(groupRights, (int)rightToValidate)) valid = true;
                }
            }

            return valid;
        }



        #endregion

        #region public members, internal use only

        /// <summary>
        /// Must be called before any database access, because every query uses the root and
        /// permission name set here.
        /// </summary>
        internal void Create(OLSecurity securityRoot, string permissionName)
        {
            _securityRoot = securityRoot;
            _permissionName = permissionName;
        }

        /// <summary>
        /// Clears the cached rights and the root; the right masks stay cached.
        /// </summary>
        internal void Destroy()
        {
            _rightCollection = null;
            _securityRoot = null;
        }

        #endregion

        #region private members

        /// <summary>
        /// Maps a right to the bit that explicitly forbids it; any other value gives None.
        /// </summary>
        static UserDeniedRights ToCorrespondingDeniedRight(UserRights right)
        {
            switch (right)
            {
                case UserRights.Read:
                    return UserDeniedRights.ReadDenied;
                case UserRights.Delete:
                    return UserDeniedRights.DeleteDenied;
                case UserRights.Insert:
                    return UserDeniedRights.InsertDenied;
                case UserRights.Update:
                    return UserDeniedRights.UpdateDenied;
            }
            return UserDeniedRights.None;
        }

        SecRightCollection RightCollection
        {
            get
            {
                // The rights are loaded on first access and then kept; later database changes by
                // other processes are not seen.
                if (_rightCollection == null) LoadRights(_rightCollection = new SecRightCollection());
                return _rightCollection;
            }
        }

        /// <summary>
        /// Loads all user and group rights of this option for its permission.
        /// </summary>
        private void LoadRights(SecRightCollection rightCollection)
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = @"SELECT UserName,UserType,UserRights FROM USysSecurityRights WHERE PermissionName=@PermissionName AND OptionName=@OptionName";
            command.AppendInParameter("PermissionName", typeof(String), _permissionName);
            command.AppendInParameter("OptionName", typeof(String), Name);
            using (IGenericReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    SecRight right = new SecRight();
                    right.UserName = reader.GetString(0);
                    right.UserType = (UserType)reader.GetInt16(1);
                    right.Rights = reader.GetInt16(2);
                    rightCollection.Add(right);
                }
            }
        }
        
        #region Right Mask Collection

        SecRightMaskCollection RightMaskCollection
        {
            get
            {
                // The masks are loaded once per option and never reloaded.
                if (_rightMaskCollection == null) LoadRightMasks(_rightMaskCollection = new SecRightMaskCollection());
                return _rightMaskCollection;
            }
        }

        /// <summary>
        /// Masks come from the global device, not from the per-client device used for rights.
        /// </summary>
        private void LoadRightMasks(SecRightMaskCollection rightMaskCollection)
        {
			// The table name is built from version numbers only, so no input reaches the SQL text.
			string s = "SELECT UserName, UserRights FROM " + getFixedRightsTableName() + " WHERE PermissionName=@PermissionName AND OptionName=@OptionName";
			IGenericCommand command = _securityRoot.GlobalDevice.GenericConnection.CreateSqlStringCommand(s);
            command.AppendInParameter("PermissionName", typeof(String), _permissionName);
            command.AppendInParameter("OptionName", typeof(String), Name);
            
            using (IGenericReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    SecRightMask mask = new SecRightMask();
                    mask.LightClientName = reader.GetString(0);
                    mask.Rights = reader.GetInt16(1);
                    rightMaskCollection.Add(mask);
                }
            }
        }

        /// <summary>
        /// Builds a versioned table name. For version 9.2 revision 15 this gives
        /// "USysSecurityRightsFixed" + "09" + "2" + "0" + "0015", i.e.
        /// "USysSecurityRightsFixed09200015".
        /// </summary>
        internal static string getFixedRightsTableName()
        {
            string s = "USysSecurityRightsFixed";
            s += CommonSettings.VersionInfo.MajorVersion.ToString("00");
            s += CommonSettings.VersionInfo.MinorVersion.ToString("0");
            s += "0";
            s += CommonSettings.VersionInfo.Revision.ToString("0000");
            return s;
        }

        #endregion

        private void DeleteRight(UserType userType, string userOrGroupName)
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = "DELETE FROM USysSecurityRights WHERE PermissionName=@PermissionName AND OptionName=@OptionName AND UserType=@UserType AND UserName=@UserName";
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("OptionName", typeof(string), Name);
            command.AppendInParameter("UserType", typeof(Int16), (Int16)userType);
            command.AppendInParameter("UserName", typeof(string), userOrGroupName);
            ExecuteNonQuery(command);
        }

        private void UpdateRight(SecRight right)
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = "UPDATE USysSecurityRights SET UserRights=@UserRights WHERE PermissionName=@PermissionName AND OptionName=@OptionName AND UserType=@UserType AND UserName=@UserName";
            command.AppendInParameter("UserRights", typeof(Int16), right.Rights);
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("OptionName", typeof(string), Name);
            command.AppendInParameter("UserType", typeof(Int16), right.UserType);
            command.AppendInParameter("UserName", typeof(string), right.UserName);
            ExecuteNonQuery(command);
        }

        private void InsertRight(SecRight right)
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = @"INSERT INTO USysSecurityRights 
                                    ( PermissionName, OptionName, UserType, UserName, UserRights ) 
                                   VALUES
                                    ( @PermissionName, @OptionName, @UserType, @UserName, @UserRights )";
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("OptionName", typeof(string), Name);
            command.AppendInParameter("UserType", typeof(Int16), right.UserType);
            command.AppendInParameter("UserName", typeof(string), right.UserName);
            command.AppendInParameter("UserRights", typeof(Int16), right.Rights);
            ExecuteNonQuery(command);
        }

        /// <summary>
        /// Every right change raises the revision after a successful write; an exception skips the
        /// increment.
        /// </summary>
        private void ExecuteNonQuery(IGenericCommand command)
        {
            command.ExecuteNonQuery();
            _securityRoot.IncrementRevision();
        }

        #endregion
    }
}

/*
 * Holds one control-level option of a form, with its rights mask, and manages per-user and
 * per-group denied rights for it in USysSecurityFormRestrictions. The owner must call Create to
 * bind the security root and form name before any database method runs, and Destroy drops the root
 * and the cached denial list. Denied rights are loaded lazily once per instance by
 * DeniedRightsCollection, clipped by Mask with a value of 5 folded to 1, and SetDeniedRights keeps
 * that cache and the table in step. IsDeniedForUser and IsDeniedForGroup consult client rights
 * through the root first, then this option's mask, then the cached denials for the principal and
 * its groups.
 */
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents a form option.
    /// </summary>
    public class SecFormOption
    {
        /// <summary>
        /// Form this option belongs to; set by Create and used together with ControlKey as the key
        /// of every statement. Destroy leaves it in place.
        /// </summary>
        private string _formName;
        /// <summary>
        /// Lazily filled cache of denial rows for this form and control key; null means not loaded
        /// yet, so the next DeniedRightsCollection call queries the table.
        /// </summary>
        private SecRightCollection _deniedRightsCollection;
        /// <summary>
        /// Root that gives the database device, the client checks, the groups and the revision
        /// counter; null before Create and after Destroy, when every database method would fail on
        /// it.
        /// </summary>
        private OLSecurity _securityRoot;

        /// <summary>
        /// Gets or sets the control key.
        /// </summary>
        /// <value>The control key.</value>
        public string ControlKey { get; set; }

        /// <summary>
        /// Gets or sets the description.
        /// </summary>
        /// <value>The description.</value>
        public string Description { get; set; }

        /// <summary>
        /// Gets or sets the form rights mask.
        /// </summary>
        /// <value>The field rights mask.</value>
        public short Mask { get; set; }

        /// <summary>
        /// Updates this instance.
        /// </summary>
        /// <returns></returns>
        public bool Update()
        {
            IGenericCommand con;

            con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            // Only rows with Ignore = 0 are matched, so an option stored with another Ignore value
            // is not changed by this statement.
            con.CommandText = @"UPDATE USysSecurityFormOptions SET 
                                        RightsMask=@RightsMask,
                                        Description=@Description
                                    WHERE
                                        FormName=@FormName AND 
                                        ControlKey=@ControlKey AND 
                                        Ignore = 0";
            con.AppendInParameter("RightsMask", typeof(short), this.Mask);
            con.AppendInParameter("Description", typeof(string), this.Description);
            con.AppendInParameter("FormName", typeof(string), _formName);
            con.AppendInParameter("ControlKey", typeof(string), this.ControlKey);
            return con.TryExecuteNonQuery().State.IsSucceeded;
        }

        /// <summary>
        /// Gets the denied form rights.
        /// </summary>
        /// <param name="userType">Type of the user.</param>
        /// <param name="userOrGroupName">Name of the user or group.</param>
        /// <returns></returns>
        public FieldRightOptions GetDeniedRights(UserType userType, string userOrGroupName)
        {
            // Stays 0 when no denial is cached for the principal, so an unknown user or group
            // yields no denied rights.
            int res = 0;
            SecRight right;

            if (DeniedRightsCollection().TryGetValue(userType, userOrGroupName, out right))
                res = right.Rights;
            // Clips the stored value to the option's mask and folds 5 to 1, the same rule used on
            // load and in SetDeniedRights; for example Mask 5 with stored 7 gives 7 & 5 = 5,
            // returned as 1, while Mask 4 with stored 5 gives 4.
            res &= Mask;
            if (res == 5)
                res = 1;
            return (FieldRightOptions)res;
        }

        /// <summary>
        /// Sets the denied form rights by given parameters and returns true when done, whether or
        /// not data changed, like SecOption.SetRights.
        /// </summary>
        /// <param name="userType"></param>
        /// <param name="userOrGroupName"></param>
        /// <param name="deniedFieldRights"></param>
        /// <returns></returns>
        public bool SetDeniedRights(UserType userType, string userOrGroupName, FieldRightOptions deniedFieldRights)
        {
            bool bolRes;
            SecRight right;
            int newMask;

            bolRes = false;
            // right stays null when the principal has no cached denial; the lookup also triggers
            // the lazy load on first use.
            DeniedRightsCollection().TryGetValue(userType, userOrGroupName, out right);
            // The requested rights are normalized like stored ones, so a request of 7 against Mask
            // 5 becomes 5 and then 1, and bits outside the mask are dropped before any comparison.
            newMask = (int)deniedFieldRights & Mask;
            if (newMask == 5)
                newMask = 1;
            // A normalized value of 0 means no denial: an existing entry is removed, and when
            // there is none nothing happens.
            if (newMask == 0)
            {
                if (right != null)
                {
                    // The row is deleted only when the cached entry still yields a nonzero denial;
                    // the cache entry is removed either way by the Remove call below.
                    if (this.GetDeniedRights(userType, userOrGroupName) != 0)
                    {
                        IGenericCommand com;

                        com = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
                        com.CommandText = @"DELETE FROM USysSecurityFormRestrictions WHERE  
                                                    FormName=@FormName AND
                                                    ControlKey=@ControlKey AND 
                                                    UserType=@UserType AND 
                                                    UserName=@UserName";
                        com.AppendInParameter("FormName", typeof(string), _formName);
                        com.AppendInParameter("ControlKey", typeof(string), this.ControlKey);
                        com.AppendInParameter("UserType", typeof(short), userType);
                        com.AppendInParameter("UserName", typeof(string), userOrGroupName);
                        com.ExecuteNonQuery();
                        // Marks that stored data changed, so the revision counter is bumped at the
                        // end.
                        bolRes = true;
                    }
                    DeniedRightsCollection().Remove(right);
                }
            }
            else if (right == null)
            {
                IGenericCommand com;

                // New principal: the cache entry is added first and the INSERT follows, both using
                // the normalized newMask.
                right = new SecRight() { UserType = userType, UserName = userOrGroupName, Rights = newMask };
                DeniedRightsCollection().Add(right);
                com = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
                com.CommandText = @"INSERT INTO USysSecurityFormRestrictions
                                                ( FormName, ControlKey, UserType, UserName, UserRights )
                                            VALUES
                                                ( @FormName, @ControlKey, @UserType, @UserName, @UserRights )";
                com.AppendInParameter("FormName", typeof(string), _formName);
                com.AppendInParameter("ControlKey", typeof(string), this.ControlKey);
                com.AppendInParameter("UserType", typeof(short), userType);
                com.AppendInParameter("UserName", typeof(string), userOrGroupName);
                com.AppendInParameter("UserRights", typeof(short), newMask);
                com.ExecuteNonQuery();
                bolRes = true;
            }
            else if (right.Rights != newMask)
            {
                IGenericCommand com;

                // Existing entry with a different value: the cache is updated in place, then the
                // row. An equal value falls through with no statement and no revision change.
                right.Rights = newMask;
                com = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
                com.CommandText = @"UPDATE USysSecurityFormRestrictions SET 
                                                    UserRights=@UserRights 
                                                WHERE
                                                    FormName=@FormName AND
                                                    ControlKey=@ControlKey AND 
                                                    UserType=@UserType AND 
                                                    UserName=@UserName";
                com.AppendInParameter("UserRights", typeof(short), newMask);
                com.AppendInParameter("FormName", typeof(string), _formName);
                com.AppendInParameter("ControlKey", typeof(string), this.ControlKey);
                com.AppendInParameter("UserType", typeof(short), userType);
                com.AppendInParameter("UserName", typeof(string), userOrGroupName);
                com.ExecuteNonQuery();
                bolRes = true;
            }

            // IncrementRevision runs only when a statement was issued, so a call that changes
            // nothing leaves the revision as it was; the method returns true in every case.
            if (bolRes)
                _securityRoot.IncrementRevision();

            return true;
        }

        /// <summary>
        /// Determines whether the specified mandant ID is denied for the specified user.
        /// </summary>
        /// <param name="mandantId">The mandant ID.</param>
        /// <param name="deniedRightToCheck">The denied form rights to check.</param>
        /// <param name="userName">Name of the user.</param>
        /// <returns>
        ///     <c>true</c> if the specified mandant ID is denied for the specified user; otherwise, <c>false</c>.
        /// </returns>
        public bool IsDeniedForUser(short mandantId, FieldRightOptions deniedRightToCheck, string userName)
        {
            UserRights clientRightToCheck;
            ClientRights clientRight;
            bool bolDenied;

            // When the root reports a customization error, every check is treated as denied,
            // before any client or mask test.
            if (_securityRoot.CustomizationError)
                return true;

            // Visibility checks need client read rights; any other option, including
            // EnablePossible, needs update rights.
            switch (deniedRightToCheck)
            {
                case FieldRightOptions.VisiblePossible:
                    clientRightToCheck = UserRights.Read;
                    break;
                default:
                    clientRightToCheck = UserRights.Update;
                    break;
            }

            // check client
            clientRight = _securityRoot.Clients.ValidateUser(mandantId, clientRightToCheck, userName);
            // check for read only
            if (_securityRoot.Clients.ValidateUser(mandantId, UserRights.Read, userName) == ClientRights.ReadOnly)
                return false;
            // check for unlimited
            if (clientRight == ClientRights.Unlimited)
                return false;
            // check if Client is disabled
            if (clientRight == ClientRights.Disabled)
                return true;

            // Past the client checks, an option whose mask lacks the checked bit cannot be denied,
            // so false is returned without reading the denial table.
            if (!BitOperations.IsTrue(this.Mask, (int)deniedRightToCheck))
                return false;

            // check all rights. Are the forms enabled or visible for the right given
            var users = _securityRoot.GetNTGroupMembership(userName);
            // GetNTGroupMembership supplies the principals to test for the user name; for each,
            // the principal's own denial is checked before its groups, and the first hit ends the
            // search.
            bolDenied = false;
            foreach (SecUser user in users)
            {
                // Check user
                if (BitOperations.IsTrue((int)GetDeniedRights(UserType.User, user.Name), (int)deniedRightToCheck))
                {
                    bolDenied = true;
                    break;
                }
                // Check all groups of user
                else if (user.Groups.Any(group => BitOperations.IsTrue((int)GetDeniedRights(UserType.Group, group.Name), (int)deniedRightToCheck)))
                {
                    bolDenied = true;
                }

                // Stops at the first principal whose groups deny; later principals are not
                // examined.
                if (bolDenied)
                    break;
            }

            // if no right is given, check if Field is visible
            if (bolDenied == false && deniedRightToCheck == FieldRightOptions.EnablePossible)
                bolDenied = IsDeniedForUser(mandantId, FieldRightOptions.VisiblePossible, userName);

            // bolDenied here already includes the one-level fallback from EnablePossible to
            // VisiblePossible: a hidden control also counts as not enabled, and the nested call
            // cannot fall back again because only EnablePossible triggers it.
            return bolDenied;
        }

        /// <summary>
        /// Determines whether the specified mandant ID is denied for the specified group.
        /// </summary>
        /// <param name="mandantId">The mandant ID.</param>
        /// <param name="deniedRightToCheck">The denied form rights to check.</param>
        /// <param name="groupName">Name of the group.</param>
        /// <returns>
        ///     <c>true</c> if the specified mandant ID is denied for the specified group; otherwise, <c>false</c>.
        /// </returns>
        public bool IsDeniedForGroup(short mandantId, FieldRightOptions deniedRightToCheck, string groupName)
        {
            UserRights clientRightToCheck;
            ClientRights clientRight;
            bool bolDenied;

            // Same mapping as IsDeniedForUser, but there is no customization-error check for
            // groups.
            switch (deniedRightToCheck)
            {
                case FieldRightOptions.VisiblePossible:
                    clientRightToCheck = UserRights.Read;
                    break;
                default:
                    clientRightToCheck = UserRights.Update;
                    break;
            }

            // check client
            clientRight = _securityRoot.Clients.ValidateGroup(mandantId, clientRightToCheck, groupName);
            // check for read only
            if (_securityRoot.Clients.ValidateGroup(mandantId, UserRights.Read, groupName) == ClientRights.ReadOnly)
                return false;
            // check for unlimited
            if (clientRight == ClientRights.Unlimited)
                return false;
            // check if Client is disabled
            if (clientRight == ClientRights.Disabled)
                return true;

            // Same mask gate as in IsDeniedForUser: no checked bit in Mask means not denied.
            if (!BitOperations.IsTrue(this.Mask, (int)deniedRightToCheck))
                return false;

            // first check group
            if (BitOperations.IsTrue((int)GetDeniedRights(UserType.Group, groupName), (int)deniedRightToCheck))
                return true;

            // Group inheritance
            bolDenied = false;
            // Inheritance: every group of the root is scanned, and one counts when groupName is
            // among its sub-groups at any depth, since IsGroupMemberInGroup recurses through
            // Groups, and that containing group denies the checked right.
            foreach (var group in _securityRoot.Groups)
            {
                if (group.IsGroupMemberInGroup(groupName) && BitOperations.IsTrue((int)GetDeniedRights(UserType.Group, group.Name), (int)deniedRightToCheck))
                {
                    bolDenied = true;
                    break;
                }
            }

            // if no right is given, check if Field is visible
            if (bolDenied == false && deniedRightToCheck == FieldRightOptions.EnablePossible)
                bolDenied = IsDeniedForGroup(mandantId, FieldRightOptions.VisiblePossible, groupName);

            // As for users, an EnablePossible check that found no denial has already been
            // re-checked once as VisiblePossible.
            return bolDenied;
        }

        /// <summary>
        /// Rebinds the option to a root and form; Destroy runs first so a cache loaded for another
        /// form or root is discarded.
        /// </summary>
        internal void Create(OLSecurity securityRoot, string formName)
        {
            Destroy();
            _securityRoot = securityRoot;
            _formName = formName;
        }

        /// <summary>
        /// Clears the cached denials and the root but keeps _formName and the public properties;
        /// Create must run again before any database call.
        /// </summary>
        internal void Destroy()
        {
            _deniedRightsCollection = null;
            _securityRoot = null;
        }

        /// <summary>
        /// Loads all denial rows for this form and control key on first use and returns the same
        /// instance afterwards; ControlKey must already be set, since it is part of the query, and
        /// a later change to it does not reload the cache.
        /// </summary>
        private SecRightCollection DeniedRightsCollection()
        {
            if (_deniedRightsCollection == null)
            {
                _deniedRightsCollection = new SecRightCollection();
                // special SELECT statement for better performance
                IGenericCommand con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
                con.CommandText = @"SELECT UserName, UserType, UserRights FROM USysSecurityFormRestrictions 
                                        WHERE 
                                            FormName=@FormName AND
                                            ControlKey=@ControlKey";
                con.AppendInParameter("FormName", typeof(string), _formName);
                con.AppendInParameter("ControlKey", typeof(string), this.ControlKey);

                using (IGenericReader reader = con.ExecuteReader())
                {
                    while (reader.Read())
                    {
                        SecRight right = new SecRight() { UserName = reader.GetString("UserName"), UserType = (UserType)reader.GetInt16("UserType") };
                        int userRight = reader.GetInt16("UserRights");
                        // Same normalization as GetDeniedRights, so at load time each cached
                        // Rights value lies within Mask and is not 5; rows whose value becomes 0
                        // are still cached.
                        userRight &= this.Mask;
                        if (userRight == 5)
                            userRight = 1;
                        right.Rights = userRight;
                        _deniedRightsCollection.Add(right);
                    }
                }
            }
            return _deniedRightsCollection;
        }
    }
}

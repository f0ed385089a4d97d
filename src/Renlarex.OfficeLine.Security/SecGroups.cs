using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Collection of security groups in one of three modes, set by Create: the root list of all
    /// groups (no parent), the groups a user belongs to (parent user name set), or the member
    /// groups of a group (parent group name set).
    /// </summary>
    public class SecGroups : IEnumerable<SecGroup>
    {
        /// <summary>
        /// Shared security root, used for database access, the global group list and revision
        /// tracking.
        /// </summary>
        OLSecurity securityRoot;
        private string parentUserName;
        private string parentGroupName;
        SecGroupCollection internalCollection = new SecGroupCollection();

        /// <summary>
        /// Returns the number of all security groups
        /// </summary>
        public int Count
        {
            get { return internalCollection.Count; }
        }

        public SecGroup this[int index]
        {
            get { return internalCollection[index]; }
        }

        public SecGroup this[string name]
        {
            get { return internalCollection[name]; }
        }

        /// <summary>
        /// Returns the security object for the group with the passed name. If there 
        /// is no group with this name, null will be returned.
        /// </summary>
        /// <param name="name">Name of the searched group</param>
        /// <returns>security group with the given name</returns>
        public SecGroup TryGetItem(string name)
        {
            // Stays null when no group with this name exists.
            SecGroup result;
            internalCollection.TryGetValue(name, out result);
            return result;
        }

        public bool TryGetItem(string name, out SecGroup group)
        {
            return internalCollection.TryGetValue(name, out group);
        }

        public bool Contains(string name)
        {
            return internalCollection.Contains(name);
        }

        /// <summary>
        /// adds a security group
        /// </summary>
        /// <param name="groupName">name of the group to add</param>
        public SecGroup Append(string groupName)
        {
            // An empty or null name is rejected before any lookup or database call.
            if (string.IsNullOrEmpty(groupName)) return null;

            // Root mode: the group is created in the database and becomes a new global group.
            if (string.IsNullOrEmpty(parentGroupName) && string.IsNullOrEmpty(parentUserName))
            {
                // Duplicate names are refused here, so the database is never asked to insert a
                // second group with the same name.
                if (securityRoot.Groups.Contains(groupName)) return null;

                // Only trailing blanks are trimmed from the stored name; the duplicate check above
                // uses the untrimmed name.
                SecGroup group = SecGroup.Instance(securityRoot, groupName.TrimEnd());
                // add it into DB
                if (securityRoot.PrincipalPolicy.PrincipalStrategy.AppendGroup(group))
                {
                    // add it into collection
                    internalCollection.Add(group);
                    // register security changed
                    securityRoot.IncrementRevision();

                    return group;
                }
                // The database insert failed, so the collection and revision stay unchanged.
                return null;
            }
            else if (string.IsNullOrEmpty(parentGroupName))
            {
                SecGroup sg = securityRoot.Groups.TryGetItem(groupName);
                if (sg == null) return null;

                // Adding a group that is already present returns it without adding it twice.
                if (!internalCollection.Contains(groupName))
                {
                    internalCollection.Add(sg);
                }
                return sg;
            }

            // Group mode: member groups cannot be appended through this collection, so null is
            // always returned.
            return null;
        }

        /// <summary>
        /// Deletes a security group with the passed index. 
        /// </summary>
        /// <param name="index">index of the security group to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(int index)
        {
            // An index out of range throws from the inner collection instead of returning false.
            return Delete(this[index]);
        }

        /// <summary>
        /// Deletes a security group with the passed name
        /// </summary>
        /// <param name="name">name of the security group to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(string name)
        {
            return Delete(TryGetItem(name));
        }

        /// <summary>
        /// Deletes a given group
        /// </summary>
        /// <param name="group">group to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(SecGroup group)
        {
            // Only the root list may delete groups; the user and group views always return false.
            if (!string.IsNullOrEmpty(parentUserName))
            {
                // not possible to delete the member of a user way.
                return false;
            }

            if (!string.IsNullOrEmpty(parentGroupName))
            {
                // not possible to delete the member of a group way.
                return false;
            }

            if (group == null) return false;

            // The group is removed from the database first; the in-memory lists change only if
            // that succeeds.
            if (securityRoot.PrincipalPolicy.PrincipalStrategy.RemoveGroup(group))
            {
                // Every global group drops the deleted group from its members, so no group keeps a
                // reference to a group that no longer exists.
                foreach (SecGroup parentGroup in securityRoot.Groups)
                {
                    // if this group was member of one of the parent groups, remove it.
                    parentGroup.Groups.Remove(group.Name);
                }
                // remove it from list
                internalCollection.Remove(group);
                // register security changed
                securityRoot.IncrementRevision();

                return true;
            }
            return false;
        }

        /// <summary>
        /// Rebuilds the collection for a root, user or group view; any earlier content is destroyed
        /// first.
        /// </summary>
        internal bool Create(OLSecurity securityRoot, string userName, string groupName)
        {
            Destroy();

            this.securityRoot = securityRoot;
            this.parentUserName = userName;
            this.parentGroupName = groupName;

            // A fresh collection is needed because Destroy sets the field to null.
            internalCollection = new SecGroupCollection();

            if (string.IsNullOrEmpty(parentUserName) && string.IsNullOrEmpty(parentGroupName))
            {
                // Root mode: all groups are loaded from the database, and the result of that load
                // is returned.
                return this.securityRoot.PrincipalPolicy.PrincipalStrategy.LoadGroups(internalCollection);
            }

            // User mode derives membership from the already loaded global groups, so the root list
            // must be created before any user view. Group mode starts empty and is filled through
            // Add.
            if (!string.IsNullOrEmpty(parentUserName)) return ReadParentGroups(parentUserName);
            else return true; 
        }

        /// <summary>
        /// Destroys each contained group and drops the root reference; the collection cannot be
        /// used until Create runs again.
        /// </summary>
        internal void Destroy()
        {
            if (internalCollection != null)
            {
                foreach (SecGroup group in internalCollection)
                {
                    group.Destroy();
                }
            }

            this.securityRoot = null;
            internalCollection = null;
        }

        internal void Remove(string name)
        {
            // Removing a name that is not present is silently ignored.
            if (internalCollection.Contains(name))
            {
                internalCollection.Remove(name);
            }
        }

        internal void Add(SecGroup group)
        {
            // Adding a group whose name is already present does nothing, so members stay unique.
            if (!internalCollection.Contains(group.Name))
            {
                internalCollection.Add(group);
            }
        }

        /// <summary>
        /// Collects every global group the user belongs to, directly or through nested groups.
        /// </summary>
        private bool ReadParentGroups(string sChild)
        {
            {
                foreach (SecGroup group in securityRoot.Groups)
                {
                    // avoid double adding because of additional (nested) group(s)
                    if (IsGroupMember(group, sChild) && !internalCollection.Contains(group.Name))
                    {
                        internalCollection.Add(group);
                    }

                }
            }
            return true;
        }


        /// <summary>
        /// True if the user is a direct member or a member of any nested member group, searched
        /// recursively. A cycle of groups that contain each other would recurse without end.
        /// </summary>
        private bool IsGroupMember(SecGroup group, string userName)
        {
            // Trailing blanks are ignored and the name comparison is case-insensitive.
            string userNameTrimmed = userName.TrimEnd();


            bool found = group.Users.Any(user => StringHelper.EqualsIgnCase(user.Name, userNameTrimmed));
            if (found)
                return true;

            return group.Groups.Any(parentGroup => IsGroupMember(parentGroup, userName));
        }

        #region IEnumerable<SecGroup> Members

        public IEnumerator<SecGroup> GetEnumerator()
        {
            return internalCollection.GetEnumerator();
        }

        #endregion

        #region IEnumerable Members

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return internalCollection.GetEnumerator();
        }

        #endregion

    }
}

/*
 * Declares the operations every principal backend must provide. These cover loading, adding,
 * updating and removing users and groups and their nesting, handling a user's stored data, and
 * reading or setting a user's database rights. Each derived strategy is bound to one security root
 * for its whole life.
 */
using System.Collections.Generic;
using System.Security;
using System.Threading.Tasks;

using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.DBSecurity;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Security {
	/// <summary>
	/// One implementation per deployment mode; callers work through these members without knowing
	/// how users and groups are stored.
	/// </summary>
	internal abstract class SecPrincipalStrategy {
		protected SecPrincipalStrategy(OLSecurity securityRoot) {
			SecurityRoot = securityRoot;
		}

		/// <summary>
		/// The setter is private and only the constructor assigns it, so a strategy cannot be moved
		/// to another root.
		/// </summary>
		public OLSecurity SecurityRoot { get; private set; }

		/// <summary>
		/// User loading is the only asynchronous member; it fills the collection passed in and
		/// reports success as a flag.
		/// </summary>
		public abstract Task<bool> LoadUsersAsync(SecUserCollection users);
		public abstract IList<string> LoadNtGroupMembership(string userName);
		/// <summary>
		/// This returns a SecUser instead of a success flag like the other Append members, so
		/// callers should use the returned object.
		/// </summary>
		public abstract SecUser AppendUser(SecUser user);
		public abstract bool AppendUserToGroup(SecUser user, string parentGroupName);

		public abstract bool RemoveUser(SecUser user);
		public abstract bool RemoveUserFromGroup(SecUser user, string parentGroupName);
		public abstract bool UpdateUser(SecUser user);

		/// <summary>
		/// The data members take user names rather than SecUser objects, so they can work on a name
		/// that has no loaded user.
		/// </summary>
		public abstract bool MoveUserData(string oldUserName, string newsUserName);
		/// <summary>
		/// skipDuplicateKeyErrors lets copying continue when the target user already holds rows
		/// with the same keys.
		/// </summary>
		public abstract bool CopyUserData(string oldUserName, string newsUserName, bool skipDuplicateKeyErrors);
		/// <summary>
		/// Unlike the move and copy members, this one returns nothing, so callers get no success
		/// flag.
		/// </summary>
		public abstract void RemoveUserData(string userName);

		public abstract bool UserSetDatabaseRights(SecUser user, DatabaseRights databaseRights);
		public abstract DatabaseRights UserGetDatabaseRights(SecUser user);

		public abstract bool LoadGroups(SecGroupCollection groups);
		public abstract IList<SecGroupMember> LoadGroupMembers();
		public abstract bool AppendGroup(SecGroup group);
		/// <summary>
		/// Group nesting goes by group names, while AppendGroup and RemoveGroup take SecGroup
		/// objects.
		/// </summary>
		public abstract bool AppendGroupToGroup(string parentGroupName, string childGroupName);
		public abstract bool RemoveGroup(SecGroup group);
		public abstract bool RemoveGroupFromGroup(string parentGroupName, string childGroupName);
	}

}

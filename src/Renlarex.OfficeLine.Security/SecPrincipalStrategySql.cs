/*
 * Manages groups as database roles and keeps users' application data in a set of user-keyed
 * tables, through the connection and database name reached via SecurityRoot.Device. Role creation,
 * removal and membership go through RoleManager, and dropping a database user goes through
 * UserManager. Users' profile rows live in USysSecurityUser, and rename, copy and delete of a
 * user's data run over the same list of tables and columns. Rows that also carry a principal type
 * column are filtered with 0 for user operations and 1 for group removal, so a user and a group
 * with the same name keep their data apart. Loading profiles reads USysSecurityUser and fills only
 * users already present in a collection.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Contracts;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.DBSecurity;

namespace Renlarex.OfficeLine.Security
{
	/// <summary>
	/// Derived classes must assign UserManager, RoleManager and UserNameForDatabaseAccess before
	/// any member that uses them is called. Calling through an unset manager or invoking an unset
	/// delegate throws NullReferenceException.
	/// </summary>
	internal abstract class SecPrincipalStrategySql : SecPrincipalStrategy
	{
		/// <summary>
		/// Only hands the security root to the base, which exposes it as SecurityRoot, so all three
		/// properties start out null.
		/// </summary>
		protected SecPrincipalStrategySql(OLSecurity securityRoot)
			: base(securityRoot)
		{
		}

		/// <summary>
		/// Used only by RemoveUser to drop the database user in the configured database.
		/// </summary>
		protected internal IDatabaseUserService UserManager { get; set; }
		/// <summary>
		/// Used for role creation and removal and for role membership of both groups and users.
		/// </summary>
		protected internal IDatabaseRoleManagementService RoleManager { get; set; }
		/// <summary>
		/// Maps a SecUser to the name it has as a database principal. Role membership and database
		/// user removal use this name, while every application table row is keyed by user.Name, so
		/// the two names may differ.
		/// </summary>
		protected internal Func<SecUser, string> UserNameForDatabaseAccess { get; set; }

		/// <summary>
		/// Adds one SecGroup per database role that the data provider does not report as a system
		/// role. The collection is not cleared first, so a second call on the same collection adds
		/// the roles again, as far as Add allows it. The method always returns true, and provider
		/// failures surface as exceptions. ToArray finishes the role query before any group is
		/// created.
		/// </summary>
		public override bool LoadGroups(SecGroupCollection groups)
		{
			string[] roles = SecurityRoot.Device.DataMethodsProvider.SqlGetDatabaseRoles(
				roleName => ! SecurityRoot.Device.DataMethodsProvider.SqlIsSystemRole(roleName)).ToArray();

			foreach (string role in roles)
				groups.Add(SecGroup.Instance(SecurityRoot, role));
			return true;
		}

		/// <summary>
		/// Creates a role named after the group in the configured database and returns the role
		/// manager's result. No application table rows are written here.
		/// </summary>
		public override bool AppendGroup(SecGroup group)
		{
			return RoleManager.CreateDatabaseRole(group.Name, SecurityRoot.Device.SourceConfiguration.DatabaseName);
		}

		/// <summary>
		/// Drops the role first and deletes the group's type-1 rows only when the drop reports
		/// success, so a refused drop leaves both the role and the data in place. An exception in
		/// either step is recorded in SecurityRoot.Errors and turns into false. If the exception
		/// comes from RemoveGroupData, the role is already gone and some rows may already be
		/// deleted.
		/// </summary>
		public override bool RemoveGroup(SecGroup group)
		{
			try
			{
				if (!RoleManager.RemoveDatabaseRole(group.Name, SecurityRoot.Device.SourceConfiguration.DatabaseName))
					return false;

				RemoveGroupData(group);
			}
			catch (Exception ex)
			{
				SecurityRoot.Errors.AppendException(ex);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Makes the child role a member of the parent role. The manager takes the member first and
		/// the role second, which is the reverse of this method's parameter order.
		/// </summary>
		public override bool AppendGroupToGroup(string parentGroupName, string childGroupName)
		{
			return RoleManager.AddMemberToRole(childGroupName, parentGroupName, SecurityRoot.Device.SourceConfiguration.DatabaseName);
		}

		/// <summary>
		/// Mirrors AppendGroupToGroup, with the same member-first argument order.
		/// </summary>
		public override bool RemoveGroupFromGroup(string parentGroupName, string childGroupName)
		{
			return RoleManager.RemoveMemberFromRole(childGroupName, parentGroupName, SecurityRoot.Device.SourceConfiguration.DatabaseName);
		}

		/// <summary>
		/// The user joins the role under its database principal name from
		/// UserNameForDatabaseAccess, not under user.Name.
		/// </summary>
		public override bool AppendUserToGroup(SecUser user, string parentGroupName)
		{
			return RoleManager.AddMemberToRole(UserNameForDatabaseAccess(user), parentGroupName, SecurityRoot.Device.SourceConfiguration.DatabaseName);
		}

		public override bool RemoveUserFromGroup(SecUser user, string parentGroupName)
		{
			return RoleManager.RemoveMemberFromRole(UserNameForDatabaseAccess(user), parentGroupName, SecurityRoot.Device.SourceConfiguration.DatabaseName);
		}

		/// <summary>
		/// Drops the database user before the application rows. If the drop throws, no rows are
		/// deleted and the error is recorded. The drop's result is not checked, so only an
		/// exception stops the data removal.
		/// </summary>
		public override bool RemoveUser(SecUser user)
		{
			try
			{
				UserManager.RemoveDatabaseUser(UserNameForDatabaseAccess(user), SecurityRoot.Device.SourceConfiguration.DatabaseName);
				RemoveUserData(user);
			}
			catch (Exception ex)
			{
				SecurityRoot.Errors.AppendException(ex);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Writes the user's profile row in USysSecurityUser, keyed by user.Name. A lookup chooses
		/// UPDATE when the row exists and INSERT when it doesn't, and both statements take the same
		/// nine parameters. Nothing here is wrapped in try, so database errors reach the caller
		/// instead of SecurityRoot.Errors. The lookup and the write are separate statements.
		/// </summary>
		public override bool UpdateUser(SecUser user)
		{
			string command;
			// The existence filter is built by concatenating the output of SqlStrings.ToSqlString,
			// while the write itself uses parameters.
			if (SecurityRoot.Device.GenericConnection.Lookup.RowExists("UserName", "USysSecurityUser",
				"UserName=" + SqlStrings.ToSqlString(user.Name)))
			{
				command = @"UPDATE USysSecurityUser SET DBName=@DBName, DisplayName=@DisplayName, Description=@Description, EMail=@EMail, SagePassport=@SagePassport, SmtpUser=@SmtpUser, SmtpAccess=@SmtpAccess, UsePasswordPolicy=@UsePasswordPolicy WHERE UserName=@UserName";
			}
			else
			{
				command = @"INSERT INTO USysSecurityUser (UserName, DBName, DisplayName, Description, EMail, SagePassport, SmtpUser, SmtpAccess, UsePasswordPolicy) VALUES (@UserName, @DBName, @DisplayName, @Description, @EMail, @SagePassport, @SmtpUser, @SmtpAccess, @UsePasswordPolicy)";
			}
			IGenericCommand gc = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand(command);

			// UserName appears in the UPDATE only in its WHERE clause, so an update never changes
			// the key column.
			gc.AppendInParameter("UserName", typeof(string), user.Name);
			// DatabaseUserName goes into DBName, but FillUser does not read DBName back.
			gc.AppendInParameter("DBName", typeof(string), user.DatabaseUserName);
			gc.AppendInParameter("DisplayName", typeof(string), user.DisplayName);
			gc.AppendInParameter("Description", typeof(string), user.Description);
			gc.AppendInParameter("EMail", typeof(string), user.Email);
			gc.AppendInParameter("SagePassport", typeof(string), user.SagePassport);
			gc.AppendInParameter("SmtpUser", typeof(string), user.SmtpUser);
			gc.AppendInParameter("SmtpAccess", typeof(string), user.SmtpAccess);
			gc.AppendInParameter("UsePasswordPolicy", typeof(bool), user.UsePasswordPolicy);
            gc.ExecuteNonQuery();

			// Marks the properties as stored only after ExecuteNonQuery returned. An exception
			// leaves the flag as it was.
			user.AreAppPropertiesStored = true;

			return true;
		}

		/// <summary>
		/// Renames a user in every table that references it by name, one UPDATE per column, in the
		/// same table order as CopyUserData and RemoveUserData. Columns with a type column next to
		/// them (UserType, UserTypeWV, EmpfaengerTyp, DeputyType) change only type-0 rows, so a
		/// group of the same name keeps its rows. The other columns change unconditionally. This
		/// method issues no rollback, so a failure midway leaves earlier tables renamed; the
		/// exception is recorded and false is returned. The USysSecurityUser row is not renamed
		/// here.
		/// </summary>
		public override bool MoveUserData(string oldUserName, string newsUserName)
		{
			try
			{
				IGenericConnection gc = SecurityRoot.Device.GenericConnection;
				// The same pair of parameters is bound to each command, so every statement matches
				// exactly oldUserName.
				IGenericCommand gc1 = gc.CreateSqlStringCommand("UPDATE USysSecurityRights SET UserName=@NewUserName WHERE UserName=@OldUserName AND UserType=0");
				gc1.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc1.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc1.ExecuteNonQuery();

				IGenericCommand gc2 = gc.CreateSqlStringCommand("UPDATE USysSecurityParameter SET UserName=@NewUserName WHERE UserName=@OldUserName AND UserType=0");
				gc2.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc2.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc2.ExecuteNonQuery();

				IGenericCommand gc3 = gc.CreateSqlStringCommand("UPDATE USysSecurityClients SET UserName=@NewUserName WHERE UserName=@OldUserName AND UserType=0");
				gc3.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc3.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc3.ExecuteNonQuery();

				IGenericCommand gc4 = gc.CreateSqlStringCommand("UPDATE USysSecurityFormRestrictions SET UserName=@NewUserName WHERE UserName=@OldUserName AND UserType=0");
				gc4.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc4.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc4.ExecuteNonQuery();

				// KHKWorkflowRules references a principal in both UserName and UserNameWV, each
				// with its own type column, so the table takes two updates.
				IGenericCommand gc5 = gc.CreateSqlStringCommand("UPDATE KHKWorkflowRules SET UserName=@NewUserName WHERE UserName=@OldUserName AND UserType=0");
				gc5.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc5.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc5.ExecuteNonQuery();

				IGenericCommand gc6 = gc.CreateSqlStringCommand("UPDATE KHKWorkflowRules SET UserNameWV=@NewUserName WHERE UserNameWV=@OldUserName AND UserTypeWV=0");
				gc6.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc6.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc6.ExecuteNonQuery();

				// USysPreferences has no type column in this statement, so every row under the old
				// name is renamed.
				IGenericCommand gc7 = gc.CreateSqlStringCommand("UPDATE USysPreferences SET UserName=@NewUserName WHERE UserName=@OldUserName");
				gc7.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc7.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc7.ExecuteNonQuery();

				// KHKWiedervorlagen references the user as sender (Absender, with no type filter)
				// and as receiver (Empfaenger, type-0 only), so it needs two updates.
				IGenericCommand gc8 = gc.CreateSqlStringCommand("UPDATE KHKWiedervorlagen SET Absender=@NewUserName WHERE Absender=@OldUserName");
				gc8.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc8.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc8.ExecuteNonQuery();

				IGenericCommand gc9 = gc.CreateSqlStringCommand("UPDATE KHKWiedervorlagen SET Empfaenger=@NewUserName WHERE Empfaenger=@OldUserName AND EmpfaengerTyp=0");
				gc9.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc9.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc9.ExecuteNonQuery();

				// KHKWiedervorlagenVertreter likewise needs two updates: Deputeed is unfiltered
				// and Deputy is type-0 only.
				IGenericCommand gc10 = gc.CreateSqlStringCommand("UPDATE KHKWiedervorlagenVertreter SET Deputeed=@NewUserName WHERE Deputeed=@OldUserName");
				gc10.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc10.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc10.ExecuteNonQuery();

				IGenericCommand gc11 = gc.CreateSqlStringCommand("UPDATE KHKWiedervorlagenVertreter SET Deputy=@NewUserName WHERE Deputy=@OldUserName AND DeputyType=0");
				gc11.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc11.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc11.ExecuteNonQuery();

				IGenericCommand gc12 = gc.CreateSqlStringCommand("UPDATE KHKMandantenBenutzer SET UserName=@NewUserName WHERE UserName=@OldUserName");
				gc12.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc12.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc12.ExecuteNonQuery();

				// In USysDMSUser the reference column is ErpUserName, not UserName.
				IGenericCommand gc13 = gc.CreateSqlStringCommand("UPDATE USysDMSUser SET ErpUserName=@NewUserName WHERE ErpUserName=@OldUserName");
				gc13.AppendInParameter("OldUserName", typeof(string), oldUserName);
				gc13.AppendInParameter("NewUserName", typeof(string), newsUserName);
				gc13.ExecuteNonQuery();
			}
			catch (Exception ex)
			{
				SecurityRoot.Errors.AppendException(ex);
				return false;
			}
			return true;
		}

		/// <summary>
		/// Duplicates the old user's rows under the new name, using the same tables, columns and
		/// type filters as MoveUserData. For each column, a SELECT picks the old rows and a map
		/// overrides that one column with the new name on the copies. The first table that fails
		/// stops the copy and returns false, and tables copied before it keep their new rows. The
		/// USysSecurityUser profile row is not copied here.
		/// </summary>
		public override bool CopyUserData(string oldUserName, string newsUserName, bool skipDuplicateKeyErrors)
		{
			IGenericConnection gc = SecurityRoot.Device.GenericConnection;
		
			const string tableUserRights = "USysSecurityRights";
			IGenericCommand commandUserRights = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName AND UserType=0", tableUserRights));
			commandUserRights.AppendInParameter("UserName", typeof(string), oldUserName);
			// The comparer is case-insensitive because CopyUserDataTable looks up this map with
			// the column names reported by the recordset, whose casing may differ from the key
			// written here.
			Dictionary<string, object> fixDestColumnsUserRights = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandUserRights, tableUserRights, fixDestColumnsUserRights, skipDuplicateKeyErrors))
				return false;

			const string tableUserParameter = "USysSecurityParameter";
			IGenericCommand commandUserParameter = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName AND UserType=0", tableUserParameter));
			commandUserParameter.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserParameter = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandUserParameter, tableUserParameter, fixDestColumnsUserParameter, skipDuplicateKeyErrors))
				return false;

			const string tableUserClients = "USysSecurityClients";
			IGenericCommand commandUserClients = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName AND UserType=0", tableUserClients));
			commandUserClients.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserClients = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandUserClients, tableUserClients, fixDestColumnsUserClients, skipDuplicateKeyErrors))
				return false;

			const string tableUserFormRestrictions = "USysSecurityFormRestrictions";
			IGenericCommand commandUserFormRestricitions = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName AND UserType=0", tableUserFormRestrictions));
			commandUserFormRestricitions.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserFormRestrictions = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandUserFormRestricitions, tableUserFormRestrictions, fixDestColumnsUserFormRestrictions, skipDuplicateKeyErrors))
				return false;

			const string tableWorkflowRules = "KHKWorkflowRules";
			IGenericCommand commandWorkflowRules = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName AND UserType=0", tableWorkflowRules));
			commandWorkflowRules.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsWorkflowRules = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandWorkflowRules, tableWorkflowRules, fixDestColumnsWorkflowRules, skipDuplicateKeyErrors))
				return false;

			// Second pass over the same table for the UserNameWV reference. Only UserNameWV is
			// overridden here, so UserName keeps its source value on these copies.
			IGenericCommand commandWorkflowRulesWV = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserNameWV=@UserName AND UserTypeWV=0", tableWorkflowRules));
			commandWorkflowRulesWV.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsWorkflowRulesWV = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserNameWV", newsUserName } };
			if (!CopyUserDataTable(commandWorkflowRulesWV, tableWorkflowRules, fixDestColumnsWorkflowRulesWV, skipDuplicateKeyErrors))
				return false;

			// No type filter here, matching the unfiltered rename of USysPreferences in
			// MoveUserData.
			const string tableUserPrefs = "USysPreferences";
			IGenericCommand commandUserPrefs = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName", tableUserPrefs));
			commandUserPrefs.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserPref = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandUserPrefs, tableUserPrefs, fixDestColumnsUserPref, skipDuplicateKeyErrors))
				return false;

			const string tableUserIncidenceSender = "KHKWiedervorlagen";
			IGenericCommand commandUserIncidenceSender = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE Absender=@UserName", tableUserIncidenceSender));
			commandUserIncidenceSender.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserIncidenceSender = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "Absender", newsUserName } };
			if (!CopyUserDataTable(commandUserIncidenceSender, tableUserIncidenceSender, fixDestColumnsUserIncidenceSender, skipDuplicateKeyErrors))
				return false;

			// Reuses the KHKWiedervorlagen table name for the receiver pass, restricted to type-0
			// receivers.
			IGenericCommand commandUserIncidenceReceiver = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE Empfaenger=@UserName AND EmpfaengerTyp=0", tableUserIncidenceSender));
			commandUserIncidenceReceiver.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserIncidenceReceiver = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "Empfaenger", newsUserName } };
			if (!CopyUserDataTable(commandUserIncidenceReceiver, tableUserIncidenceSender, fixDestColumnsUserIncidenceReceiver, skipDuplicateKeyErrors))
				return false;

			const string tableUserIncidenceDeputees = "KHKWiedervorlagenVertreter";
			IGenericCommand commandUserIncidenceDeputees = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE Deputeed=@UserName", tableUserIncidenceDeputees));
			commandUserIncidenceDeputees.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserIncidenceDeputees = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "Deputeed", newsUserName } };
			if (!CopyUserDataTable(commandUserIncidenceDeputees, tableUserIncidenceDeputees, fixDestColumnsUserIncidenceDeputees, skipDuplicateKeyErrors))
				return false;

			// Reuses the KHKWiedervorlagenVertreter table name for the Deputy pass, restricted to
			// type-0 deputies.
			IGenericCommand commandUserIncidenceDeputy = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE Deputy=@UserName AND DeputyType=0", tableUserIncidenceDeputees));
			commandUserIncidenceDeputy.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserIncidenceDeputy = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "Deputy", newsUserName } };
			if (!CopyUserDataTable(commandUserIncidenceDeputy, tableUserIncidenceDeputees, fixDestColumnsUserIncidenceDeputy, skipDuplicateKeyErrors))
				return false;

			const string tableUserAdmin = "KHKMandantenBenutzer";
			IGenericCommand commandUserAdmin = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE UserName=@UserName", tableUserAdmin));
			commandUserAdmin.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserAdmin = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "UserName", newsUserName } };
			if (!CopyUserDataTable(commandUserAdmin, tableUserAdmin, fixDestColumnsUserAdmin, skipDuplicateKeyErrors))
				return false;

			const string tableUserDmsUser = "USysDMSUser";
			IGenericCommand commandUserDmsUser = gc.CreateSqlStringCommand(
				string.Format(@"SELECT * FROM {0} WHERE ErpUserName=@UserName", tableUserDmsUser));
			commandUserDmsUser.AppendInParameter("UserName", typeof(string), oldUserName);
			Dictionary<string, object> fixDestColumnsUserDmsUser = new Dictionary<string, object>(StringComparer.InvariantCultureIgnoreCase) { { "ErpUserName", newsUserName } };
			if (!CopyUserDataTable(commandUserDmsUser, tableUserDmsUser, fixDestColumnsUserDmsUser, skipDuplicateKeyErrors))
				return false;

			return true;
		}

		/// <summary>
		/// Inserts one row into destinationTableName for each row returned by sourceCommand,
		/// overriding the columns in fixValueColumns and skipping TIMESTAMP. Columns are matched by
		/// ordinal, so the source query must return the destination's columns in the same order, as
		/// SELECT * on the same table does. With skipDuplicateKeyErrors set, a row rejected for a
		/// primary or secondary key violation is skipped. Any other error, or any error when the
		/// flag is clear, is recorded and returns false, and rows already inserted stay. Example:
		/// with three source rows where the second already exists under the new name, a set flag
		/// inserts rows one and three and returns true, while a clear flag inserts only row one and
		/// returns false.
		/// </summary>
		bool CopyUserDataTable(IGenericCommand sourceCommand, string destinationTableName, Dictionary<string, object> fixValueColumns, bool skipDuplicateKeyErrors)
		{
			// TIMESTAMP, compared case-insensitively, is never assigned on the new row.
			string[] exceptColumnNames = new[] { "TIMESTAMP" };
			IGenericConnection gc = SecurityRoot.Device.GenericConnection;

			// Use a non existing record to later create new ones. Don't fear, there is no performance disadvantage here.
			IGenericCommand commandUpdateNew = gc.CreateSqlStringCommand(
					string.Format(@"SELECT * FROM [{0}] WHERE 1=2", destinationTableName));

			// The source recordset stays open for the whole loop while rows are inserted through
			// separate recordsets on the same connection.
			using (IGenericRecordset rsSource = gc.OpenRecordset(sourceCommand, true))
			{
				while (!rsSource.EOF)
				{
					try
					{
						// Opens a fresh empty recordset per row and disposes it after Update, so a
						// row that fails does not carry over into the next insert.
						using (IGenericRecordset rsDest = gc.OpenRecordset(commandUpdateNew, false))
						{
							rsDest.AddNew();

							for (int i = 0; i < rsSource.FieldCount; i++)
							{
								// Names come from the destination recordset at the same index, so
								// the exclusion and override checks use destination column names.
								Data.Schema.ColumnInfo columnInfoSource = rsDest.GetColumnInfo()[i];

								if (!exceptColumnNames.Contains(columnInfoSource.Name, StringComparer.InvariantCultureIgnoreCase))
								{
									// Overridden columns take the fixed value, typically the new
									// user name; every other column takes the source row's value.
									if (fixValueColumns.ContainsKey(columnInfoSource.Name))
										rsDest[i] = fixValueColumns[columnInfoSource.Name];
									else
										rsDest[i] = rsSource[i];
								}
							}

							rsDest.Update();
						}
					}
					catch (Exception ex)
					{
						// The decision reads gc.LastErrorNumber rather than the exception itself,
						// so it depends on the connection having set that number for the failing
						// Update.
						if (!skipDuplicateKeyErrors || (gc.LastErrorNumber != GenericConnectionError.PrimaryKeyViolation && gc.LastErrorNumber != GenericConnectionError.SecondaryKeyViolation))
						{
							SecurityRoot.Errors.AppendException(ex);
							return false;
						}
					}
					// Also reached after a skipped row, so the loop moves past it; a failure that
					// returns false leaves the loop before this point.
					rsSource.MoveNext();
				}					
			}

			return true;
		}

		/// <summary>
		/// Reads every profile row and copies it onto the matching user in the collection.
		/// </summary>
		protected void ReadFromUsersTable(SecUserCollection users)
		{
			FillFromUsersTable(ReadFromUsersTable(), users);
		}

		/// <summary>
		/// Lazily yields one entry per row of USysSecurityUser. The reader opens on the first
		/// MoveNext and is disposed when enumeration ends or the enumerator is disposed, so an
		/// enumeration abandoned without disposal keeps it open.
		/// </summary>
		protected IEnumerable<AdditionalUserInfo> ReadFromUsersTable()
		{
			using (IGenericReader reader = SecurityRoot.Device.GenericConnection.ExecuteReader("SELECT * FROM USysSecurityUser"))
			{
				while (reader.Read())
				{
					yield return GetAsAdditionalUserInfo(reader);
				}
			}
		}

		/// <summary>
		/// Builds an entry from the reader's current row. UserName, Description and Email are read
		/// unconditionally. The other columns are checked with Contains so that a table lacking
		/// them still loads: DisplayName falls back to UserName, the other strings to empty, and
		/// UsePasswordPolicy to false.
		/// </summary>
		protected static AdditionalUserInfo GetAsAdditionalUserInfo(IGenericReader reader)
		{
			return new AdditionalUserInfo
			{
				UserName = reader.GetString("UserName"),
				Description = reader.GetString("Description"),
				DisplayName = reader.Contains("DisplayName") ? reader.GetString("DisplayName") : reader.GetString("UserName"),
				Email = reader.GetString("Email"),
				SagePassport = reader.Contains("SagePassport") ? reader.GetString("SagePassport") : string.Empty,
				SmtpUser = reader.Contains("SmtpUser") ? reader.GetString("SmtpUser") : string.Empty,
				SmtpAccess = reader.Contains("SmtpAccess") ? reader.GetString("SmtpAccess") : string.Empty,
				UsePasswordPolicy = reader.Contains("UsePasswordPolicy") && reader.GetBoolean("UsePasswordPolicy"),
			};
		}

		/// <summary>
		/// Rows without a matching user in the collection are ignored, and users without a row stay
		/// as they are. No users are created here.
		/// </summary>
		protected void FillFromUsersTable(IEnumerable<AdditionalUserInfo> userInfos, SecUserCollection users)
		{
			foreach (AdditionalUserInfo userInfo in userInfos)
			{
				SecUser user = users.TryGetItem(userInfo.UserName);
				if (user != null)
					FillUser(user, userInfo);
			}
		}

		/// <summary>
		/// For callers whose reader already sits on a USysSecurityUser row.
		/// </summary>
		protected void FillUser(SecUser user, IGenericReader reader)
		{
			FillUser(user, GetAsAdditionalUserInfo(reader));
		}

		/// <summary>
		/// Copies every profile field except the name, which the user already carries. It then sets
		/// the same stored flag that UpdateUser sets and RemoveUserData(SecUser) clears.
		/// </summary>
		protected void FillUser(SecUser user, AdditionalUserInfo userInfo)
		{
			user.Description = userInfo.Description;
			user.Email = userInfo.Email;
			user.SagePassport = userInfo.SagePassport;
			user.SmtpUser = userInfo.SmtpUser;
			user.SmtpAccess = userInfo.SmtpAccess;
			user.UsePasswordPolicy = userInfo.UsePasswordPolicy;
			user.DisplayName = userInfo.DisplayName;
			user.AreAppPropertiesStored = true;
		}

		/// <summary>
		/// Deletes a group's type-1 rows from each column that has a type column. The unfiltered
		/// user references (preferences, Absender, Deputeed, KHKMandantenBenutzer, USysDMSUser) are
		/// not touched for groups. An exception stops the remaining deletes and reaches
		/// RemoveGroup's catch.
		/// </summary>
		void RemoveGroupData(SecGroup group)
		{
			IGenericConnection gc = SecurityRoot.Device.GenericConnection;

			IGenericCommand gc1 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityRights WHERE UserName=@UserName AND UserType=1");
			gc1.AppendInParameter("UserName", typeof(string), group.Name);
			gc1.ExecuteNonQuery();

			IGenericCommand gc2 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityParameter WHERE UserName=@UserName AND UserType=1");
			gc2.AppendInParameter("UserName", typeof(string), group.Name);
			gc2.ExecuteNonQuery();

			IGenericCommand gc3 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityClients WHERE UserName=@UserName AND UserType=1");
			gc3.AppendInParameter("UserName", typeof(string), group.Name);
			gc3.ExecuteNonQuery();

			IGenericCommand gc4 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityFormRestrictions WHERE UserName=@UserName AND UserType=1");
			gc4.AppendInParameter("UserName", typeof(string), group.Name);
			gc4.ExecuteNonQuery();

			IGenericCommand gc5 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWorkflowRules WHERE UserName=@UserName AND UserType=1");
			gc5.AppendInParameter("UserName", typeof(string), group.Name);
			gc5.ExecuteNonQuery();

			IGenericCommand gc6 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWorkflowRules WHERE UserNameWV=@UserName AND UserTypeWV=1");
			gc6.AppendInParameter("UserName", typeof(string), group.Name);
			gc6.ExecuteNonQuery();

			IGenericCommand gc8 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWiedervorlagen WHERE Empfaenger=@UserName AND EmpfaengerTyp=1");
			gc8.AppendInParameter("UserName", typeof(string), group.Name);
			gc8.ExecuteNonQuery();

			IGenericCommand gc11 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWiedervorlagenVertreter WHERE Deputy=@UserName AND DeputyType=1");
			gc11.AppendInParameter("UserName", typeof(string), group.Name);
			gc11.ExecuteNonQuery();
		}

		/// <summary>
		/// Clears the stored flag only after every delete has run. If a delete throws, the flag
		/// stays set.
		/// </summary>
		void RemoveUserData(SecUser user)
		{
			RemoveUserData(user.Name);
			user.AreAppPropertiesStored = false;
		}

		/// <summary>
		/// Deletes the profile row first and then every referencing row, over the same tables and
		/// type-0 filters as MoveUserData. It leaves the database user, role memberships and any
		/// SecUser flag alone. Exceptions go to the caller, and tables after the failing statement
		/// stay untouched.
		/// </summary>
		public override void RemoveUserData(string userName)
		{
			IGenericConnection gc = SecurityRoot.Device.GenericConnection;

			IGenericCommand gc0 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityUser WHERE UserName=@UserName");
			gc0.AppendInParameter("UserName", typeof(string), userName);
			gc0.ExecuteNonQuery();

			IGenericCommand gc1 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityRights WHERE UserName=@UserName AND UserType=0");
			gc1.AppendInParameter("UserName", typeof(string), userName);
			gc1.ExecuteNonQuery();

			IGenericCommand gc2 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityParameter WHERE UserName=@UserName AND UserType=0");
			gc2.AppendInParameter("UserName", typeof(string), userName);
			gc2.ExecuteNonQuery();

			IGenericCommand gc3 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityClients WHERE UserName=@UserName AND UserType=0");
			gc3.AppendInParameter("UserName", typeof(string), userName);
			gc3.ExecuteNonQuery();

			IGenericCommand gc4 = gc.CreateSqlStringCommand(@"DELETE FROM USysSecurityFormRestrictions WHERE UserName=@UserName AND UserType=0");
			gc4.AppendInParameter("UserName", typeof(string), userName);
			gc4.ExecuteNonQuery();

			IGenericCommand gc5 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWorkflowRules WHERE UserName=@UserName AND UserType=0");
			gc5.AppendInParameter("UserName", typeof(string), userName);
			gc5.ExecuteNonQuery();

			IGenericCommand gc6 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWorkflowRules WHERE UserNameWV=@UserName AND UserTypeWV=0");
			gc6.AppendInParameter("UserName", typeof(string), userName);
			gc6.ExecuteNonQuery();

			IGenericCommand gc7 = gc.CreateSqlStringCommand(@"DELETE FROM USysPreferences WHERE UserName=@UserName");
			gc7.AppendInParameter("UserName", typeof(string), userName);
			gc7.ExecuteNonQuery();

			IGenericCommand gc8 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWiedervorlagen WHERE Absender=@UserName");
			gc8.AppendInParameter("UserName", typeof(string), userName);
			gc8.ExecuteNonQuery();

			IGenericCommand gc9 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWiedervorlagen WHERE Empfaenger=@UserName AND EmpfaengerTyp=0");
			gc9.AppendInParameter("UserName", typeof(string), userName);
			gc9.ExecuteNonQuery();

			IGenericCommand gc10 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWiedervorlagenVertreter WHERE Deputeed=@UserName");
			gc10.AppendInParameter("UserName", typeof(string), userName);
			gc10.ExecuteNonQuery();

			IGenericCommand gc11 = gc.CreateSqlStringCommand(@"DELETE FROM KHKWiedervorlagenVertreter WHERE Deputy=@UserName AND DeputyType=0");
			gc11.AppendInParameter("UserName", typeof(string), userName);
			gc11.ExecuteNonQuery();

			IGenericCommand gc13 = gc.CreateSqlStringCommand(@"DELETE FROM KHKMandantenBenutzer WHERE UserName=@UserName");
			gc13.AppendInParameter("UserName", typeof(string), userName);
			gc13.ExecuteNonQuery();

			IGenericCommand gc14 = gc.CreateSqlStringCommand(@"DELETE FROM USysDMSUser WHERE ErpUserName=@UserName");
			gc14.AppendInParameter("UserName", typeof(string), userName);
			gc14.ExecuteNonQuery();
		}

		/// <summary>
		/// Holds one USysSecurityUser row, so that rows can be read before they are matched to
		/// users and passed to FillUser.
		/// </summary>
		protected class AdditionalUserInfo
		{
			public string UserName { get; set; }
			public string Description { get; set; }
			public string DisplayName { get; set; }
			public string Email { get; set; }
			public string SagePassport { get; set; }
			public string SmtpUser { get; set; }
			public string SmtpAccess { get; set; }
			public bool UsePasswordPolicy { get; set; }
		}
	}
}

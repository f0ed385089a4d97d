/*
 * Represents one user principal, adding user-specific properties, an encrypted SMTP secret, a
 * lazily loaded group list and deputy assignments to the shared principal base. Account changes
 * and database rights go through the principal strategy of the OLSecurity root, while deputy data
 * is read and written directly in the KHKWiedervorlagenVertreter table, matched on Mandant,
 * Application and this user's Name in Deputeed. GetDeputeedUsers follows deputy rows transitively,
 * so a user can act for users who named him or one of his groups, and for whoever those users act
 * for. Create and Destroy both drop the cached groups so they reload on the next access.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Security.Principal;
using System.Text;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.DBSecurity;

namespace Renlarex.OfficeLine.Security
{
    public class SecUser : SecPrincipal
    {
        private SecGroups _groups;

        static internal SecUser Instance(OLSecurity securityRoot)
        {
            return Instance(securityRoot, null);
        }

        static internal SecUser Instance(OLSecurity securityRoot, string name)
        {
            // Create runs before Name is set; Groups later loads by that Name.
            SecUser user = new SecUser();
            user.Create(securityRoot);
            user.Name = name;
            return user;
        }

        #region Exposed interfaces

        public override UserType UserType => UserType.User;

        public bool AreAppPropertiesStored { get; internal set; }

        public string DisplayName { get; set; }
        public string Description { get; set; }
        public string Email { get; set; }
        public bool UsePasswordPolicy { get; set; }
        public string SagePassport { get; set; }
        public bool IsNTGroup { get; set; }
        public string DatabaseUserName { get; set; }

        #region SMTP

        public string SmtpUser { get; set; }
        /// <summary>
        /// Holds the SMTP secret only in encrypted form; assign it through SetSmtpAccess so it
        /// passes through EncryptPasswort.
        /// </summary>
        internal string SmtpAccess { get; set; }

        public void SetSmtpAccess(string smtpAccess)
        {
            SmtpAccess = EncryptPasswort(smtpAccess);
        }

        /// <summary>
        /// Decrypts SmtpAccess with the current Name and wraps SmtpUser and the plain secret in a
        /// SecureCredential.
        /// </summary>
        public SecureCredential GetSmtpCredentials()
        {
            string pass = DecryptPasswort(SmtpAccess);
            return new SecureCredential(new NamePasswordCredential(SmtpUser, pass));
        }

        /// <summary>
        /// Both directions derive their key from Name through Base64Encode, so SmtpAccess must be
        /// decrypted under the same Name it was encrypted with; after a rename, SetSmtpAccess has
        /// to be called again.
        /// </summary>
        private string EncryptPasswort(string password)
        {
            return Crypto.Encrypt(password, Name.Base64Encode());
        }

        private string DecryptPasswort(string password)
        {
            return Crypto.Decrypt(password, Name.Base64Encode());
        }

        #endregion

        /// <summary>
        /// Loaded on first access for this user's Name with an empty second argument; if
        /// SecGroups.Create fails the cache goes back to null, so the property returns null and the
        /// next access tries again.
        /// </summary>
        public SecGroups Groups
        {
            get
            {
                if (_groups == null)
                {
                    _groups = new SecGroups();
                    if (!_groups.Create(SecurityRoot, Name, string.Empty))
                        _groups = null;
                }

                return _groups;
            }
        }

        /// <summary>
        /// Persists the changed properties through the principal strategy and passes its boolean
        /// result through.
        /// </summary>
        public bool Update()
        {
            return SecurityRoot.PrincipalPolicy.PrincipalStrategy.UpdateUser(this);
        }

        public bool SetDatabaseRights(DatabaseRights databaseRights)
        {
            return SecurityRoot.PrincipalPolicy.PrincipalStrategy.UserSetDatabaseRights(this, databaseRights);
        }

        public DatabaseRights GetDatabaseRights()
        {
            return SecurityRoot.PrincipalPolicy.PrincipalStrategy.UserGetDatabaseRights(this);
        }

        /// <summary>
        /// Reads only the first matching row and looks the deputy name up in the root's user or
        /// group cache according to DeputyType. It returns null when there is no row, the type is
        /// neither User nor Group, or the name is not cached, so callers must test the type of the
        /// result.
        /// </summary>
        public object GetDeputy(short mandantId, string applicationId)
        {
            IGenericCommand cmd = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
            cmd.CommandText = @"SELECT Deputy, DeputyType FROM KHKWiedervorlagenVertreter WHERE Mandant=@Mandant AND Application=@Application AND Deputeed=@Deputeed";
            cmd.AppendInParameter("Mandant", typeof(short), mandantId);
            cmd.AppendInParameter("Application", typeof(string), applicationId);
            cmd.AppendInParameter("Deputeed", typeof(string), Name);

            using (var reader = cmd.ExecuteReader())
            {
                if (reader.Read())
                {
                    var deputy = reader.GetString(0);
                    var deputyType = reader.GetInt16(1);
                    if (deputyType == (short) UserType.User)
                    {
                        return SecurityRoot.Users.TryGetItem(deputy);
                    }

                    if (deputyType == (short) UserType.Group)
                    {
                        return SecurityRoot.Groups.TryGetItem(deputy);
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// Passing null deletes this user's deputy row for the given Mandant and Application. An
        /// object that is not a SecPrincipal returns false without running any SQL. Otherwise an
        /// existing row is updated and a missing one inserted, and in both cases State is set back
        /// to Active.
        /// </summary>
        public bool SetDeputy(object deputy, short mandantId, string applicationId)
        {
            if (deputy == null)
            {
                IGenericCommand deleteCommand = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
                deleteCommand.CommandText = @"DELETE FROM KHKWiedervorlagenVertreter WHERE Mandant=@Mandant AND Application=@Application AND Deputeed=@Deputeed";
                deleteCommand.AppendInParameter("Mandant", typeof(short), mandantId);
                deleteCommand.AppendInParameter("Application", typeof(string), applicationId);
                deleteCommand.AppendInParameter("Deputeed", typeof(string), Name);
                return deleteCommand.TryExecuteNonQuery().State.IsSucceeded;
            }

            if (!(deputy is SecPrincipal secPrincipal))
            {
                return false;
            }

            bool recordExists;
            IGenericCommand selectCommand = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
            selectCommand.CommandText = @"SELECT DeputyType FROM KHKWiedervorlagenVertreter WHERE Mandant=@Mandant AND Application=@Application AND Deputeed=@Deputeed";
            selectCommand.AppendInParameter("Mandant", typeof(short), mandantId);
            selectCommand.AppendInParameter("Application", typeof(string), applicationId);
            selectCommand.AppendInParameter("Deputeed", typeof(string), Name);

            using (var reader = selectCommand.ExecuteReader())
            {
                // Only whether a row exists matters, so the reader is closed without reading it.
                recordExists = reader.HasRows;
            }

            IGenericCommand deputyCommand;
            if (recordExists)
            {
                deputyCommand = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
                deputyCommand.CommandText = @"UPDATE KHKWiedervorlagenVertreter SET Deputy=@Deputy, DeputyType=@DeputyType, State=@State WHERE Mandant=@Mandant AND Application=@Application AND Deputeed=@Deputeed";
                deputyCommand.AppendInParameter("Deputy", typeof(string), secPrincipal.Name);
                // DeputyType records whether Deputy names a user or a group, which GetDeputy and
                // GetDeputeedUsers use to interpret the row.
                deputyCommand.AppendInParameter("DeputyType", typeof(short), secPrincipal.UserType);
                deputyCommand.AppendInParameter("State", typeof(short), DeputyState.Active);
                deputyCommand.AppendInParameter("Mandant", typeof(short), mandantId);
                deputyCommand.AppendInParameter("Application", typeof(string), applicationId);
                deputyCommand.AppendInParameter("Deputeed", typeof(string), Name);
            }
            else
            {
                deputyCommand = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
                deputyCommand.CommandText = @"INSERT INTO KHKWiedervorlagenVertreter 
                                                ( Mandant, Application, Deputeed, Deputy, DeputyType, State ) 
                                            VALUES 
                                                ( @Mandant, @Application, @Deputeed, @Deputy, @DeputyType, @State )";
                deputyCommand.AppendInParameter("Mandant", typeof(short), mandantId);
                deputyCommand.AppendInParameter("Application", typeof(string), applicationId);
                deputyCommand.AppendInParameter("Deputeed", typeof(string), Name);
                deputyCommand.AppendInParameter("Deputy", typeof(string), secPrincipal.Name);
                deputyCommand.AppendInParameter("DeputyType", typeof(short), secPrincipal.UserType);
                deputyCommand.AppendInParameter("State", typeof(short), DeputyState.Active);
            }

            return deputyCommand.TryExecuteNonQuery().State.IsSucceeded;
        }

        /// <summary>
        /// Changes only State on the existing row; if no row matches, there is nothing to update.
        /// </summary>
        public bool SetDeputyState(short mandantId, string applicationId, DeputyState deputyState)
        {
            IGenericCommand deputyCommand = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
            deputyCommand.CommandText = @"UPDATE KHKWiedervorlagenVertreter SET State=@State WHERE Mandant=@Mandant AND Application=@Application AND Deputeed=@Deputeed";
            deputyCommand.AppendInParameter("State", typeof(short), deputyState);
            deputyCommand.AppendInParameter("Mandant", typeof(short), mandantId);
            deputyCommand.AppendInParameter("Application", typeof(string), applicationId);
            deputyCommand.AppendInParameter("Deputeed", typeof(string), Name);
            return deputyCommand.TryExecuteNonQuery().State.IsSucceeded;
        }

        public DeputyState GetDeputyState(short mandantId, string applicationId)
        {
            IGenericCommand cmd = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
            cmd.CommandText = @"SELECT State FROM KHKWiedervorlagenVertreter WHERE Mandant=@Mandant AND Application=@Application AND Deputeed=@Deputeed";
            cmd.AppendInParameter("Mandant", typeof(short), mandantId);
            cmd.AppendInParameter("Application", typeof(string), applicationId);
            cmd.AppendInParameter("Deputeed", typeof(string), Name);

            using (var reader = cmd.ExecuteReader())
            {
                if (reader.Read())
                {
                    var state = reader.GetInt16(0);
                    return (DeputyState) state;
                }
            }

            // A missing row reads as Inactive, so a user with no deputy entry looks the same as
            // one whose deputy was switched off.
            return DeputyState.Inactive;
        }

        /// <summary>
        /// Seeds the result with this user, so the returned set always contains the caller and
        /// IsDeputyOf called with the same user is true.
        /// </summary>
        public SecUserCollection GetDeputeedUsers(short mandantId, string applicationId)
        {
            return GetDeputeedUsers(mandantId, applicationId, new SecUserCollection {this});
        }

        /// <summary>
        /// Finds active rows for this Mandant and Application whose deputy is this user or one of
        /// this user's groups, then recurses into each represented user it finds, filling
        /// deputeedUsers in place.
        /// </summary>
        private SecUserCollection GetDeputeedUsers(short mandantId, string applicationId, SecUserCollection deputeedUsers)
        {

            StringBuilder sb = new StringBuilder("SELECT Deputeed FROM KHKWiedervorlagenVertreter WHERE Mandant=@Mandant AND Application=@Application AND State=@State AND ( (DeputyType=@DeputyTypeUser AND Deputy=@DeputyUser)");
            IGenericCommand cmd = SecurityRoot.Device.GenericConnection.CreateSqlStringCommand();
            cmd.AppendInParameter("Mandant", typeof(short), mandantId);
            cmd.AppendInParameter("Application", typeof(string), applicationId);
            cmd.AppendInParameter("State", typeof(short), DeputyState.Active);
            cmd.AppendInParameter("DeputyTypeUser", typeof(short), UserType.User);
            cmd.AppendInParameter("DeputyUser", typeof(string), Name);

            // Adds one OR clause per group with numbered parameters; with two groups the text ends
            // in OR (DeputyType=@DeputyTypeGroup AND Deputy=@Deputy0) OR
            // (DeputyType=@DeputyTypeGroup AND Deputy=@Deputy1)).
            for (int i = 0, n = Groups.Count; i < n; i++)
            {
                SecGroup group = Groups[i];
                string parameterName = "Deputy" + i.ToString(CultureInfo.InvariantCulture);
                sb.AppendFormat(" OR (DeputyType=@DeputyTypeGroup AND Deputy=@{0})", parameterName);
                cmd.AppendInParameter(parameterName, typeof(string), group.Name);
            }
            // Closes the parenthesis opened before the user clause, so the OR terms stay bound to
            // the Mandant, Application and State filters.
            sb.Append(")");

            // DeputyTypeGroup appears only in the group clauses, so it is added only when at least
            // one such clause was written.
            if (Groups.Count > 0)
            {
                cmd.AppendInParameter("DeputyTypeGroup", typeof(short), UserType.Group);
            }

            cmd.CommandText = sb.ToString();
            using (var reader = cmd.ExecuteReader())
            {
                while (reader.Read())
                {
                    var deputeed = reader.GetString(0);
                    // Deputeed names that are not in the root user cache are skipped.
                    SecUser deputeedUser = SecurityRoot.Users.TryGetItem(deputeed);
                    if (deputeedUser != null)
                    {
                        // The membership check before recursing stops cycles: if A acts for B and
                        // B acts for A, B is added once and its own search finds A already
                        // present. Each newly added user then searches for the users it
                        // represents, giving the transitive set.
                        if (!deputeedUsers.Contains(deputeedUser.Name))
                        {
                            deputeedUsers.Add(deputeedUser);
                            deputeedUser.GetDeputeedUsers(mandantId, applicationId, deputeedUsers);
                        }
                    }
                }
            }

            return deputeedUsers;
        }

        /// <summary>
        /// True when deputeedUser's name is in the transitive set, compared by the collection key,
        /// so case and trailing spaces are ignored.
        /// </summary>
        public bool IsDeputyOf(SecUser deputeedUser, short mandantId, string applicationId)
        {
            if (deputeedUser == null)
            {
                throw new ArgumentNullException(nameof(deputeedUser));
            }

            SecUserCollection deputeedUsers = GetDeputeedUsers(mandantId, applicationId);
            return deputeedUsers.Contains(deputeedUser.Name);
        }

        #endregion Exposed interfaces

        #region Internal interfaces
        /// <summary>
        /// Clearing _groups before the base setup makes Groups reload against the new root.
        /// </summary>
        protected internal override void Create(OLSecurity securityRoot)
        {
            _groups = null;
            base.Create(securityRoot);
        }

        protected internal override void Destroy()
        {
            _groups = null;
            base.Destroy();
        }

        #endregion Internal interfaces
    }
}

using System;

namespace Renlarex.OfficeLine.Security {
	/// <summary>
	/// Class that represents an OfficeLine security permission.
	/// </summary>
	public class SecPermission {
		/// <summary>
		/// One lock shared by every instance, so lazy loading of options is serialized across all
		/// permissions, not per object.
		/// </summary>
		private static readonly Object optionsLock = new Object();

		#region Members
		private OLSecurity _securityRoot;

		private SecOptions _options;
		private SecRules _rules;
		#endregion


		/// <summary>
		/// Create an empty SecPermission class instance.
		/// </summary>
		public SecPermission() {
		}


		#region Public Properties
		/// <summary>
		/// Gets or sets the name of the permission.
		/// </summary>
		/// <remarks>
		/// Field is not updated on Update() only upon Append() and SecPermission cannot be direclty appended any more.
		/// </remarks>
		/// <seealso cref="SecPermissions.Append"/>
		public string Name { get; set; }
		/// <summary>
		/// Gets or sets the family of the permission.
		/// </summary>
		public string Family { get; set; }
		/// <summary>
		/// The description of the permission.
		/// </summary>
		public string Description { get; set; }

		/// <summary>
		/// All the options for this permission.
		/// </summary>
		public SecOptions Options {
			// Options are loaded on first access using the current Name; renaming the permission
			// afterwards does not reload them.
			get {
				lock (optionsLock) {
					if (_options == null) {
						_options = new SecOptions();
						_options.Create(_securityRoot, Name);
					}
				}

				return _options;
			}
		}

		/// <summary>
		/// All the rules for this permission.
		/// </summary>
		public SecRules Rules {
			// Unlike Options this getter takes no lock, so two threads reaching it at once may
			// each build and load a SecRules.
			get {
				if (_rules == null) {
					_rules = new SecRules();
					_rules.Create(_securityRoot, Name);
				}

				return _rules;
			}
		}
		#endregion


		#region Public Methods
		/// <summary>
		/// Update the permission.
		/// </summary>
		public bool Update() {
			// Update permission.
			var cmd = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
			// Name is the key in the WHERE clause, so Update changes only group and description; a
			// new Name matches a different row or none.
			cmd.CommandText = string.Format(@"UPDATE USysSecurityPermissions SET
                                PermissionGroup=@PermissionGroup,
                                Description=@Description
                             WHERE
                                PermissionName=@PermissionName");
			cmd.AppendInParameter("PermissionGroup", typeof(String), Family);
			cmd.AppendInParameter("Description", typeof(String), Description);
			// Use the name as the key.
			cmd.AppendInParameter("PermissionName", typeof(String), Name);

			// If no row has this name the update affects nothing and the method still goes on and
			// returns true.
			cmd.ExecuteNonQuery();

			// Reload permissions to obtain changes in other users (not the one doing the API work).
			_securityRoot.FormPermissions.Create(_securityRoot);

			// Set new description in form permission
			SecFormPermission privilege = _securityRoot.FormPermissions.TryGetItem(Name);
			// The form permission may be absent after the reload, in which case only the database
			// row has been changed.
			if (privilege != null) {
				privilege.Family = Family;
				privilege.Description = Description;
			}

			// Always true; a failing command surfaces as an exception from ExecuteNonQuery rather
			// than as false.
			return true;
		}
		#endregion


		#region Internal Methods
		/// <summary>
		/// Create the security interface.
		/// </summary>
		internal void Create(OLSecurity securityRoot) {
			// Must be called before Options, Rules or Update, all of which read the security root.
			_securityRoot = securityRoot;
		}

		/// <summary>
		/// Destroys the instance of the SecPermission class.
		/// </summary>
		internal void Destroy() {
			if (_options != null) {
				_options.Destroy();
			}
			if (_rules != null) {
				_rules.Destroy();
			}
			_securityRoot = null;
		}
		#endregion
	}
}

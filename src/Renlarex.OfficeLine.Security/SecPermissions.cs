using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using Renlarex.OfficeLine.Data;


namespace Renlarex.OfficeLine.Security {
	/// <summary>
	/// Collection of <see cref="SecPermission">SecPermission</see> objects.
	/// </summary>
	public class SecPermissions : IEnumerable<SecPermission> {
		#region Members
		private SecPermissionCollection _internalCollection = new SecPermissionCollection();

		private OLSecurity _securityRoot;
		#endregion


		#region Public Properties
		/// <summary>
		/// The number of permission objects in the collection.
		/// </summary>
		public int Count => _internalCollection.Count;
		#endregion


		/// <summary>
		/// Gets the SecPermission at the specified index of the SecPermissions collection.
		/// </summary>
		/// <param name="index"></param>
		/// <returns></returns>
		public SecPermission this[int index] => _internalCollection[index];
		public SecPermission this[string name] => _internalCollection[name];


		/// <summary>
		/// Try and gets a SecPermission using its unique permission name as a key.
		/// </summary>
		/// <param name="name">The unique name of the permission.</param>
		public SecPermission TryGetItem(string name) {
			// Returns null when the name is absent instead of throwing like the string indexer.
			_internalCollection.TryGetValue(name, out SecPermission item);
			
			return item;
		}


		/// <summary>
		/// Appends an SecPermission to the collection of permissions and persists it to the data store.
		/// </summary>
		/// <param name="permission">The SecPermission to append.</param>
		/// <remarks>
		/// <para>The permission is stored in USysSecurityPermissions.</para>
		/// </remarks>
		public bool Append(SecPermission permission) {
			if (permission == null) { throw new ArgumentNullException("permission"); }

			// Binds the permission to this root even if the database write then fails.
			permission.Create(_securityRoot);

			bool foundInDatabase = false;
			bool addToSecurityCollection = false;

			var conn = _securityRoot.Device.GenericConnection;

			IGenericCommand cmd = conn.CreateSqlStringCommand();
			cmd.CommandText = string.Format(
                    "SELECT Type FROM USysSecurityPermissions WHERE PermissionName=@PermissionName");
			cmd.AppendInParameter("PermissionName", typeof(String), permission.Name);
			using (var resultReader = cmd.ExecuteReader()) {
				if (resultReader.Read()) {
					// A row that exists only as a Field permission is switched to
					// StandardAndField; a row of any other type is left untouched.
					addToSecurityCollection = (resultReader.GetInt16(0) == (short)PermissionType.Field);
					foundInDatabase = true;
				}
			}

			cmd = conn.CreateSqlStringCommand();
			// For an existing row that needs no type change the new command is left empty and
			// never executed.
			if (!foundInDatabase) {
				// Not found then add it.
				cmd.CommandText = string.Format(@"INSERT INTO USysSecurityPermissions
                                            (PermissionGroup,PermissionName,Description,Type)
                                        VALUES
                                            (@PermissionGroup,@PermissionName,@Description,@Type)");
				cmd.AppendInParameter("PermissionGroup", typeof(String), permission.Family);
				cmd.AppendInParameter("PermissionName", typeof(String), permission.Name);
				cmd.AppendInParameter("Description", typeof(String), permission.Description);
				cmd.AppendInParameter("Type", typeof(Int16), PermissionType.Standard);
			} else if (addToSecurityCollection) {
				// Update type.
				cmd.CommandText = string.Format(@"UPDATE USysSecurityPermissions SET 
                                            Type=@Type
                                        WHERE
                                            PermissionName=@PermissionName");
				cmd.AppendInParameter("Type", typeof(Int16), PermissionType.StandardAndField);
				cmd.AppendInParameter("PermissionName", typeof(String), permission.Name);
			}

			// A failed write returns false before the collection is touched, so memory never shows
			// a permission the database lacks.
			if (!foundInDatabase || addToSecurityCollection) {
				var result = cmd.TryExecuteNonQuery();
				if (!result.State.IsSucceeded) {
					return false;
				}
			}

			// If not found in collection add it.
			if (!_internalCollection.Contains(permission.Name)) {
				_internalCollection.Add(permission);
			}

			return true;
		}


		/// <summary>
		/// Deletes a permission from the collection of permissions and from the data store.
		/// </summary>
		/// <remarks>
		/// <para>This method attempts to locate the permissions, and if it is found, its is also removed
		/// from the collection and the data store. This method also looks for any permission options and
		/// rules, and removes them.</para>
		/// </remarks>
		public bool Delete(int index) {
			// Throws for an index out of range, whereas the name overload returns false for an
			// unknown name.
			return Delete(this[index]);
		}

		/// <summary>
		/// Deletes an <see cref="SecPermission">SecPermission</see> object from the data store.
		/// </summary>
		public bool Delete(string key) {
			return Delete(TryGetItem(key));
		}

		/// <summary>
		/// Deletes an <see cref="SecPermission">SecPermission</see> object from the data store.
		/// </summary>
		/// <param name="permission">The SecPermission object to delete.</param>
		public bool Delete(SecPermission permission) {
			if (permission == null) { return false; }


			// Need to remove its options and rules.
			for (int i = permission.Options.Count - 1; i >= 0; i--) {
				permission.Options.Delete(permission.Options[i].Name);
			}
			for (int i = permission.Rules.Count - 1; i >= 0; i--) {
				permission.Rules.Delete(permission.Rules[i].Name);
			}


			bool removeFromSecCollection = false;

			var conn = _securityRoot.Device.GenericConnection;

			IGenericCommand cmd = conn.CreateSqlStringCommand();
			cmd.CommandText = string.Format("SELECT Type FROM USysSecurityPermissions WHERE PermissionName=@PermissionName");
			cmd.AppendInParameter("PermissionName", typeof(String), permission.Name);
			using (var resultReader = cmd.ExecuteReader()) {
				if (resultReader.Read()) {
					// A StandardAndField row falls back to Field instead of being deleted, keeping
					// the field permission; a missing row takes the DELETE branch.
					removeFromSecCollection = (resultReader.GetInt16(0) == (short)PermissionType.StandardAndField);
				}
			}

			cmd = conn.CreateSqlStringCommand();
			if (removeFromSecCollection) {
				// Update type.
				cmd.CommandText = string.Format(@"UPDATE USysSecurityPermissions SET 
                                            Type=@Type
                                        WHERE
                                            PermissionName=@PermissionName");
				cmd.AppendInParameter("Type", typeof(Int16), PermissionType.Field);
				cmd.AppendInParameter("PermissionName", typeof(String), permission.Name);
			} else {
				// Delete permission.
				cmd.CommandText = string.Format("DELETE FROM USysSecurityPermissions WHERE PermissionName=@PermissionName");
				cmd.AppendInParameter("PermissionName", typeof(String), permission.Name);
			}

			var result = cmd.TryExecuteNonQuery();
			if (!result.State.IsSucceeded) {
				return false;
			}

			// Remove the permission from the collection.
			_internalCollection.Remove(permission);
			return true;
		}



		/// <summary>
		/// Creates the permissions collection.
		/// </summary>
		internal bool Create(OLSecurity securityRoot) {
			// Destroy clears the root, so it must run before the new root is assigned.
			Destroy();


			_securityRoot = securityRoot;
			_internalCollection = new SecPermissionCollection();


			IGenericCommand cmd = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
			// The order of the query sets the integer index order of the collection.
			cmd.CommandText = string.Format("SELECT * FROM USysSecurityPermissions ORDER BY PermissionGroup,Description");

			using (var resultReader = cmd.ExecuteReader()) {
				while (resultReader.Read()) {
					var permission = new SecPermission();
					permission.Create(_securityRoot);
					permission.Family = resultReader.GetString("PermissionGroup");
					permission.Name = resultReader.GetString("PermissionName");
					permission.Description = resultReader.GetString("Description");

					// Two rows whose names differ only in case make Add throw, leaving the load
					// half done.
					_internalCollection.Add(permission);
				}
			}

			return true;
		}


		/// <summary>
		/// Destroys the SecPermissions collection.
		/// </summary>
		internal void Destroy() {
			// Destroy will ALSO clear the collection.
			if (_internalCollection != null) {
				foreach (var permission in _internalCollection) {
					permission.Destroy();
				}
				// After Destroy the collection is null, so Count, indexers and enumeration throw
				// until Create runs again.
				_internalCollection = null;
			}

			_securityRoot = null;
		}



		public IEnumerator<SecPermission> GetEnumerator() {
			return _internalCollection.GetEnumerator();
		}

		System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() {
			return _internalCollection.GetEnumerator();
		}
	}
}

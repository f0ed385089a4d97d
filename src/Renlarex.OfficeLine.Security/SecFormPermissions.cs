/*
 * Keeps the cached list of form permissions, which are USysSecurityPermissions rows whose Type is
 * Field or StandardAndField, and keeps their Type in step when forms are added or removed. The
 * list loads lazily under an instance lock on first access through Count, the indexers, TryGetItem
 * or enumeration, and Destroy tears it down under the same lock. Append inserts or upgrades the
 * row before caching the item; Delete first removes every option of the form, then downgrades or
 * deletes the row and drops the item from the cache. Create must bind the root before any of this.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents the form permissions collection.
    /// </summary>
    public class SecFormPermissions: IEnumerable<SecFormPermission>
    {
        /// <summary>
        /// Guards creation and teardown of _formPermissionCollection so concurrent first accesses
        /// load the list only once.
        /// </summary>
        private readonly object _formPermissionCollectionLock = new object();
        private OLSecurity _securityRoot;
        /// <summary>
        /// Null until first use and after Destroy; keys compare case-insensitively by FormName.
        /// </summary>
        private SecFormPermissionCollection _formPermissionCollection;

        /// <summary>
        /// Gets the number of objects in a collection.
        /// </summary>
        /// <value>The count.</value>
        public int Count
        {
            get
            {
                return this.FormPermissionCollection().Count;
            }
        }

        /// <summary>
        /// Returns the object at the given index.
        /// </summary>
        /// <value></value>
        public SecFormPermission this[int index]
        {
            get
            {
                return this.FormPermissionCollection()[index];
            }
        }

        /// <summary>
        /// Returns the object with a given name.
        /// </summary>
        /// <value></value>
        public SecFormPermission this[string name]
        {
            get
            {
                return this.FormPermissionCollection()[name];
            }
        }

        /// <summary>
        /// Tries to return the item with the given name.
        /// </summary>
        /// <param name="name"></param>
        /// <returns></returns>
        public SecFormPermission TryGetItem(string name)
        {
            SecFormPermission res;

            this.FormPermissionCollection().TryGetValue(name, out res);

            return res;
        }

        /// <summary>
        /// Add a SecFormPermission to SecFormPermissions collection.
        /// </summary>
        /// <param name="formPermission"></param>
        /// <returns></returns>
        public bool Append(SecFormPermission formPermission)
        {
            if (formPermission == null)
                throw new ArgumentNullException("formPermission");

            // Rebinding destroys any options the item already had, so it joins this root fresh.
            formPermission.Create(_securityRoot);

            bool bolNew;
            bool bolExisting;
            IGenericConnection conn;
            IGenericCommand com;

            bolNew = false;
            bolExisting = false;
            conn = _securityRoot.Device.GenericConnection;

            // Reads the row's current Type to choose between insert, upgrade or no write.
            com = conn.CreateSqlStringCommand();
            com.CommandText = @"SELECT Type FROM USysSecurityPermissions WHERE PermissionName=@PermissionName";
            com.AppendInParameter("PermissionName", typeof(string), formPermission.FormName);
            using (IGenericReader reader = com.ExecuteReader())
            {
                // A row with Type 1 is upgraded to StandardAndField, a row with any other Type is
                // left as is, and no row means a new Field row.
                if (reader.Read())
                    bolExisting = reader.GetInt16(0) == 1;
                else
                    bolNew = true;
            }

            com = conn.CreateSqlStringCommand();
            if (bolNew)
            {
                com.CommandText = @"INSERT INTO USysSecurityPermissions
                                            (PermissionGroup,PermissionName,Description,Type)
                                        VALUES
                                            (@PermissionGroup,@PermissionName,@Description,@Type)";
                com.AppendInParameter("PermissionGroup", typeof(string), formPermission.Family);
                com.AppendInParameter("PermissionName", typeof(string), formPermission.FormName);
                com.AppendInParameter("Description", typeof(string), formPermission.Description);
                com.AppendInParameter("Type", typeof(short), PermissionType.Field);
            }
            else if (bolExisting)
            {
                com.CommandText = @"UPDATE USysSecurityPermissions SET 
                                            Type=@Type
                                        WHERE
                                            PermissionName=@PermissionName";
                com.AppendInParameter("Type", typeof(short), PermissionType.StandardAndField);
                com.AppendInParameter("PermissionName", typeof(string), formPermission.FormName);
            }

            // Only a new or upgraded row runs a statement; if it fails nothing is cached and false
            // is returned. With an existing row of another Type the item is cached without a
            // write.
            if ((bolNew || bolExisting) && !com.TryExecuteNonQuery().State.IsSucceeded)
                return false;

            // Avoids adding a second item with the same FormName, which the keyed collection would
            // reject with an exception; an already cached item is kept, not replaced.
            if (!FormPermissionCollection().Contains(formPermission.FormName))
                FormPermissionCollection().Add(formPermission);

            return true;
        }

        /// <summary>
        /// Deletes the form permission by a given index.
        /// </summary>
        /// <param name="index">The index.</param>
        /// <returns></returns>
        public bool Delete(int index)
        {
            return Delete(this[index]);
        }

        /// <summary>
        /// Deletes the form permission by a given name.
        /// </summary>
        /// <param name="name">The name.</param>
        /// <returns></returns>
        public bool Delete(string name)
        {
            return Delete(TryGetItem(name));
        }

        /// <summary>
        /// Deletes the specified form permission.
        /// </summary>
        /// <param name="formPermission">The form permission.</param>
        /// <returns></returns>
        public bool Delete(SecFormPermission formPermission)
        {
            if (formPermission == null)
                return false;

            bool bolExisting;
            IGenericConnection conn;
            IGenericCommand com;

            // Options are deleted back to front because each successful Delete removes the item
            // from the option collection and would shift later indexes. The result of each option
            // delete is not checked, and the permission delete continues.
            for (int i = formPermission.FormOptions.Count - 1; i >= 0; i--)
            {
                formPermission.FormOptions.Delete(formPermission.FormOptions[i].ControlKey);
            }

            bolExisting = false;
            conn = _securityRoot.Device.GenericConnection;

            com = conn.CreateSqlStringCommand();
            com.CommandText = @"SELECT Type FROM USysSecurityPermissions WHERE PermissionName=@PermissionName";
            com.AppendInParameter("PermissionName", typeof(string), formPermission.FormName);
            using (IGenericReader reader = com.ExecuteReader())
            {
                // A stored Type of 3 is downgraded to Standard and the row kept; any other Type,
                // or no row at all, leads to a DELETE.
                if (reader.Read())
                    bolExisting = reader.GetInt16(0) == 3;
            }

            com = conn.CreateSqlStringCommand();
            if (bolExisting)
            {
                com.CommandText = @"UPDATE USysSecurityPermissions SET 
                                            Type=@Type
                                        WHERE
                                            PermissionName=@PermissionName";
                com.AppendInParameter("Type", typeof(short), PermissionType.Standard);
                com.AppendInParameter("PermissionName", typeof(string), formPermission.FormName);
            }
            else
            {
                com.CommandText = @"DELETE FROM USysSecurityPermissions WHERE PermissionName=@PermissionName";
                com.AppendInParameter("PermissionName", typeof(string), formPermission.FormName);
            }

            // The cache is changed only after the statement succeeds.
            if (com.TryExecuteNonQuery().State.IsSucceeded)
            {
                FormPermissionCollection().Remove(formPermission);
                return true;
            }
            return false;
        }

        internal void Create(OLSecurity securityRoot)
        {
            // Drops any cached list and its items so the next access reloads through the new root.
            Destroy();
            _securityRoot = securityRoot;
        }

        internal void Destroy()
        {
            // Items are destroyed before the list is dropped, which detaches their options from
            // the old root.
            lock (_formPermissionCollectionLock)
            {
                if (_formPermissionCollection != null)
                {
                    foreach (SecFormPermission frm in _formPermissionCollection)
                        frm.Destroy();
                    _formPermissionCollection = null;
                }
                _securityRoot = null;
            }
        }

        /// <summary>
        /// Static, so only one reader at a time is opened across all instances, not just within
        /// one.
        /// </summary>
        private static readonly object ReaderLock = new object();
        private SecFormPermissionCollection FormPermissionCollection()
        {
            lock (_formPermissionCollectionLock)
            {
                // A loaded list is returned as is; the query runs only when none is loaded.
                if (_formPermissionCollection != null)
                    return _formPermissionCollection;

                SecFormPermission frm;

                // Filled into a local first and published only after reading completes, so an
                // exception while reading leaves the cache null and the next call tries again.
                var collection = new SecFormPermissionCollection();
                var con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
                // Selects exactly the two Types that Append writes, ordered by group, description
                // and name, which sets the index order used by this[int] and Delete(int).
                con.CommandText = @"SELECT * FROM USysSecurityPermissions WHERE (Type=@TypeField OR Type=@TypeAll) ORDER BY PermissionGroup, Description, PermissionName";
                con.AppendInParameter("TypeField", typeof(short), PermissionType.Field);
                con.AppendInParameter("TypeAll", typeof(short), PermissionType.StandardAndField);

                // synchronize the access to the DB in this case
                // otherwise we can get this error:
                // {System.InvalidOperationException: There is already an open DataReader associated with this Command which must be closed first.}
                lock (ReaderLock)
                {

                    using (IGenericReader reader = con.ExecuteReader())
                    {
                        while (reader.Read())
                        {
                            frm = new SecFormPermission();
                            // Each item is bound to the root before it is cached, so its
                            // FormOptions and Update can reach the database.
                            frm.Create(_securityRoot);
                            frm.Family = reader.GetString("PermissionGroup");
                            frm.FormName = reader.GetString("PermissionName");
                            frm.Description = reader.GetString("Description");
                            collection.Add(frm);
                        }
                    }
                }
                _formPermissionCollection = collection;
                return _formPermissionCollection;
            }
        }
        #region IEnumerable<SecFormPermission> Members

        /// <summary>
        /// Returns a generic IEnumerator of the elements of the generic IEnumerable instance. 
        /// </summary>
        /// <returns></returns>
        public IEnumerator<SecFormPermission> GetEnumerator()
        {
            // Enumerates the cached list, loading it first if needed.
            return FormPermissionCollection().GetEnumerator();
        }

        #endregion

        #region IEnumerable Members

        System.Collections.IEnumerator IEnumerable.GetEnumerator()
        {
            return FormPermissionCollection().GetEnumerator();
        }

        #endregion
    }
}

/*
 * Loads, adds and deletes the security options of one permission, keeping the USysSecurityOptions
 * table and an in-memory keyed collection in step. Create must run first: it binds the security
 * root and permission name that every later command uses, and it reads all rows for that
 * permission. Append and Delete write to the database first and change the collection only when
 * the command reports success, so a failed statement leaves the in-memory list as it was. Each
 * option is given the same root and permission name before it is used, and its own update and
 * rights queries rely on them.
 */
using System;
using System.Collections.Generic;
using System.Text;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    public class SecOptions : IEnumerable<SecOption>
    {
        /// <summary>
        /// Security root whose Device connection runs every command; it is null until Create.
        /// </summary>
        OLSecurity _securityRoot;
        /// <summary>
        /// Permission whose options this instance holds; every statement filters on it.
        /// </summary>
        string _permissionName;
        SecOptionCollection internalCollection = new SecOptionCollection();

        /// <summary>
        /// Returns the number of all items in the collection
        /// </summary>
        public int Count
        {
            get { return internalCollection.Count; }
        }

        public SecOption this[int index]
        {
            get { return internalCollection[index]; }
        }

        /// <summary>
        /// Name lookup ignores case; an unknown name throws from the keyed collection, unlike
        /// TryGetItem.
        /// </summary>
        public SecOption this[string name]
        {
            get { return internalCollection[name]; }
        }

        /// <summary>
        /// Returns the item with the given name. 
        /// If there is no option with this name, null will be returned.
        /// </summary>
        public SecOption TryGetItem(string name)
        {
            SecOption result;
            internalCollection.TryGetValue(name, out result);
            return result;
        }

        /// <summary>
        /// Adda a new option to the collection
        /// </summary>
        /// <param name="option">option to he added</param>
        /// <returns>true: successful</returns>
        public bool Append(SecOption option)
        {
            if (option == null)
            {
                throw new ArgumentNullException("option");
            }
            // Binds the option to this root and permission before the insert, so later calls on
            // the option work against the same permission.
            option.Create(_securityRoot, _permissionName);
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = @"INSERT INTO USysSecurityOptions
                                        (PermissionName,OptionName,Description,RightsMask)
                                    VALUES
                                        (@PermissionName,@OptionName,@Description,@RightsMask)";
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("OptionName", typeof(string), option.Name);
            command.AppendInParameter("Description", typeof(string), option.Description);
            command.AppendInParameter("RightsMask", typeof(Int16), option.Mask);

            // The option joins the collection only after the insert succeeded; a failed insert
            // returns false and leaves the collection unchanged.
            if (command.TryExecuteNonQuery().State.IsSucceeded)
            {
                // Append to internal collection
                internalCollection.Add(option);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Deletes the option with the given name
        /// </summary>
        /// <param name="name">Name of option to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(string name)
        {
            // An unknown name gives null from TryGetItem, which the overload below turns into
            // false.
            return Delete(TryGetItem(name));
        }

        /// <summary>
        /// Deletes the option at the given index
        /// </summary>
        /// <param name="index">Index of option to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(int index)
        {
            // An index outside the collection throws from the indexer rather than returning false.
            return Delete(this[index]);
        }

        /// <summary>
        /// Deletes the given option
        /// </summary>
        /// <param name="option">Option to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(SecOption option)
        {
            if (option == null) return false;

            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            // Deletes by option name and permission together, so an option of the same name under
            // another permission stays.
            command.CommandText = @"DELETE FROM USysSecurityOptions WHERE OptionName=@OptionName AND PermissionName=@PermissionName";
            command.AppendInParameter("OptionName", typeof(string), option.Name);
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);

            if (command.TryExecuteNonQuery().State.IsSucceeded)
            {
                // Remove from collection
                internalCollection.Remove(option);
                return true;
            }
            return false;
        }

        internal bool Create(OLSecurity securityRoot, string permissionName)
        {
            // Releases the options of any earlier load before the fields are rebound and the
            // collection rebuilt, so Create can be called again to reload.
            Destroy();

            _securityRoot = securityRoot;
            _permissionName = permissionName;
            internalCollection = new SecOptionCollection();
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            // Rows arrive sorted by description, so enumeration and index access follow that
            // order.
            command.CommandText = "SELECT * FROM USysSecurityOptions WHERE PermissionName=@PermissionName ORDER BY Description";
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);

            using (IGenericReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    SecOption item = new SecOption();
                    // Each loaded option gets the same root and permission as options added
                    // through Append.
                    item.Create(_securityRoot, _permissionName);
                    // Name must be set before Add, since the collection reads the key when the
                    // item is added.
                    item.Name = reader.GetString("OptionName");
                    item.Description = reader.GetString("Description");
                    item.Mask = reader.GetInt16("Rightsmask");
                    internalCollection.Add(item);
                }
            }
            return true;
        }

        internal void Destroy()
        {
            // Calls Destroy on each option but keeps the collection and root in place; Create
            // replaces the collection afterwards.
            if (internalCollection == null) return;
            foreach (SecOption item in internalCollection)
            {
                item.Destroy();
            }
        }

        #region IEnumerable<SecOption> Members

        public IEnumerator<SecOption> GetEnumerator()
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

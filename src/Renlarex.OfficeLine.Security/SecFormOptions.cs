using Renlarex.OfficeLine.Data;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents a Form option collection.
    /// </summary>
    public class SecFormOptions : IEnumerable<SecFormOption>
    {
        /// <summary>
        /// Guards only the lazy load in FormOptionCollection; Add and Remove on the loaded
        /// collection run outside the lock.
        /// </summary>
        private readonly object _internalCollectionLock = new object();
        private OLSecurity _securityRoot;
        private SecFormOptionCollection _internalCollection;
        private string _formName;

        /// <summary>
        /// Gets the number of objects in a collection.
        /// </summary>
        /// <value>The count.</value>
        public int Count
        {
            get
            {
                return this.FormOptionCollection().Count;
            }
        }

        /// <summary>
        /// Returns the object at the given index.
        /// </summary>
        /// <value></value>
        public SecFormOption this[int index]
        {
            get
            {
                return this.FormOptionCollection()[index];
            }
        }

        /// <summary>
        /// Returns the object with a given key.
        /// </summary>
        /// <value></value>
        public SecFormOption this[string key]
        {
            get
            {
                return this.FormOptionCollection()[key];
            }
        }

        /// <summary>
        /// Tries to return the item with the given key.
        /// </summary>
        /// <param name="key"></param>
        /// <returns></returns>
        public SecFormOption TryGetItem(string key)
        {
            SecFormOption res;

            this.FormOptionCollection().TryGetValue(key, out res);

            return res;
        }

        /// <summary>
        /// Add a SecFormOption to SecFormOptions collection.
        /// </summary>
        /// <param name="formOption"></param>
        /// <returns></returns>
        public bool Append(SecFormOption formOption)
        {
            // Create binds the option to this form before the INSERT, so the option already points
            // at this form even if the insert fails.
            if (formOption == null)
                throw new ArgumentNullException("formOption");

            formOption.Create(_securityRoot, _formName);

            IGenericCommand con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            con.CommandText = @"INSERT INTO USysSecurityFormOptions
                                (FormName, ControlKey, Description, RightsMask, Ignore)
                             VALUES
                                (@FormName, @ControlKey, @Description, @RightsMask, 0)";

            con.AppendInParameter("FormName", typeof(string), _formName);
            con.AppendInParameter("ControlKey", typeof(string), formOption.ControlKey);
            con.AppendInParameter("Description", typeof(string), formOption.Description);
            con.AppendInParameter("RightsMask", typeof(short), formOption.Mask);

            // When the insert fails, the collection is left unchanged and false is returned.
            if (con.TryExecuteNonQuery().State.IsSucceeded)
            {
                // the collection may already have been loaded, in which case the item
                // would otherwise be added twice
                if (!FormOptionCollection().Contains(formOption.ControlKey))
                    FormOptionCollection().Add(formOption);

                return true;
            }
            return false;
        }

        /// <summary>
        /// Deletes the form option by a given index.
        /// </summary>
        /// <param name="index">The index.</param>
        /// <returns></returns>
        public bool Delete(int index)
        {
            // An index out of range throws from the indexer; an unknown key instead gives null and
            // so returns false.
            return Delete(this[index]);
        }

        /// <summary>
        /// Deletes the form option by a given key.
        /// </summary>
        /// <param name="key">The key.</param>
        /// <returns></returns>
        public bool Delete(string key)
        {
            return Delete(TryGetItem(key));
        }

        /// <summary>
        /// Deletes the specified form option.
        /// </summary>
        /// <param name="formOption">The form option.</param>
        /// <returns></returns>
        public bool Delete(SecFormOption formOption)
        {
            if (formOption == null)
                return false;

            IGenericCommand con;

            con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            // Only rows not flagged Ignore are deleted, and the restriction rows for that control
            // key are not touched here.
            con.CommandText = @"DELETE FROM USysSecurityFormOptions WHERE ControlKey=@ControlKey AND FormName=@FormName AND Ignore=0";
            con.AppendInParameter("ControlKey", typeof(string), formOption.ControlKey);
            con.AppendInParameter("FormName", typeof(string), _formName);
            if (con.TryExecuteNonQuery().State.IsSucceeded)
            {
                if (this.FormOptionCollection().Contains(formOption.ControlKey))
                    this.FormOptionCollection().Remove(formOption);
                return true;
            }
            return false;
        }

        /// <summary>
        /// Rebinds to a security root and form; the loaded option list is cleared, so it is
        /// reloaded for the new form.
        /// </summary>
        internal void Create(OLSecurity securityRoot, string formName)
        {
            Destroy();
            lock (_internalCollectionLock)
            {
                _internalCollection = null;
            }
            _securityRoot = securityRoot;
            _formName = formName;
        }

        /// <summary>
        /// Destroys this instance.
        /// </summary>
        public void Destroy()
        {
            // Unbinds every loaded option; the collection reference itself is kept.
            if (_internalCollection != null)
            {
                foreach (SecFormOption formOption in _internalCollection)
                    formOption.Destroy();
            }
            _securityRoot = null;
            _formName = string.Empty;
        }

        private SecFormOptionCollection FormOptionCollection()
        {
            lock (_internalCollectionLock)
            {
                if (_internalCollection == null)
                {
                    SecFormOption frmOption;
                    _internalCollection = new SecFormOptionCollection();
                    IGenericCommand con;

                    con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
                    // Rows flagged Ignore are excluded, so they are never visible, updatable or
                    // deletable through these classes.
                    con.CommandText = @"SELECT ControlKey, Description, Rightsmask FROM USysSecurityFormOptions WHERE FormName=@FormName AND Ignore=0 ORDER BY Description, FormName, ControlKey";
                    con.AppendInParameter("FormName", typeof(string), _formName);
                    using (IGenericReader reader = con.ExecuteReader())
                    {
                        while (reader.Read())
                        {
                            frmOption = new SecFormOption();
                            frmOption.Create(_securityRoot, this._formName);
                            frmOption.ControlKey = reader.GetString("ControlKey");
                            frmOption.Description = reader.GetString("Description");
                            // Only the bits in 5 of the stored mask are kept; other bits in the
                            // database are ignored.
                            frmOption.Mask = (short)(reader.GetInt16("Rightsmask") & 5);
                            _internalCollection.Add(frmOption);
                        }
                    }
                }

                return _internalCollection;
            }
        }
        #region IEnumerable<SecFormOption> Members

        /// <summary>
        /// Returns a generic IEnumerator of the elements of the generic IEnumerable instance. 
        /// </summary>
        /// <returns></returns>
        public IEnumerator<SecFormOption> GetEnumerator()
        {
            return FormOptionCollection().GetEnumerator();
        }

        #endregion

        #region IEnumerable Members

        System.Collections.IEnumerator IEnumerable.GetEnumerator()
        {
            return FormOptionCollection().GetEnumerator();
        }

        #endregion

    }
}

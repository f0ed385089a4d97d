/*
 * Represents one form-level row of USysSecurityPermissions keyed by FormName, with lazily built
 * options for that form. Create binds the root, Update writes Family and Description back to the
 * table and mirrors them into the root's permission list, and Destroy tears down the options.
 */
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// Represents a form permission.
    /// </summary>
    public class SecFormPermission
    {
        private OLSecurity _securityRoot;
        /// <summary>
        /// Created on first access of FormOptions with the FormName current at that moment; a later
        /// FormName change does not rebind it.
        /// </summary>
        private SecFormOptions _formOptions;

        /// <summary>
        /// Get or set the form name.
        /// </summary>
        /// <value></value>
        public string FormName { get; set; }

        /// <summary>
        /// Get or set the form family.
        /// </summary>
        /// <value></value>
        public string Family { get; set; }

        /// <summary>
        /// Gets or sets the description.
        /// </summary>
        /// <value></value>
        public string Description { get; set; }

        /// <summary>
        /// Gets the form options collection.
        /// </summary>
        /// <value>The form options.</value>
        public SecFormOptions FormOptions
        {
            get
            {
                if (_formOptions == null)
                {
                    _formOptions = new SecFormOptions();
                    _formOptions.Create(_securityRoot, this.FormName);
                }
                return _formOptions;
            }
        }

        /// <summary>
        /// Updates this instance.
        /// </summary>
        /// <returns></returns>
        public bool Update()
        {
            IGenericCommand con;

            con = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            con.CommandText = @"UPDATE USysSecurityPermissions SET 
                                        PermissionGroup=@PermissionGroup,
                                        Description=@Description
                                    WHERE
                                        PermissionName=@PermissionName";
            con.AppendInParameter("PermissionGroup", typeof(string), this.Family);
            con.AppendInParameter("Description", typeof(string), this.Description);
            con.AppendInParameter("PermissionName", typeof(string), this.FormName);
            // After a successful write, the matching entry in the root's Permissions cache is
            // patched so it shows the new values without a reload; the Type column is not touched
            // here.
            if (con.TryExecuteNonQuery().State.IsSucceeded)
            {
                SecPermission perm = _securityRoot.Permissions.TryGetItem(this.FormName);
                if (perm != null)
                {
                    perm.Family = this.Family;
                    perm.Description = this.Description;
                }
                return true;
            }
            return false;
        }

        internal void Create(OLSecurity securityRoot)
        {
            // Destroy runs first, so options bound to an earlier root are released before
            // rebinding.
            Destroy();
            _securityRoot = securityRoot;
        }

        /// <summary>
        /// Releases the options and the root; Create must run again before Update or FormOptions is
        /// used.
        /// </summary>
        internal void Destroy()
        {
            if (_formOptions != null)
            {
                _formOptions.Destroy();
                _formOptions = null;
            }
            _securityRoot = null;
        }
    }
}

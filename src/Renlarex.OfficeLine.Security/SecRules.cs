/*
 * Keeps an in-memory list of the security rules attached to one permission and mirrors each change
 * into the USysSecurityRules table. Create must run first: it binds the list to an OLSecurity root
 * and a permission name, then reads every matching row into SecRule objects. Append and Delete
 * write to the database first and touch the in-memory list only when the command reports success,
 * so the list holds only rules whose row was written. Destroy releases each rule and detaches the
 * root, after which Create is needed again before Append or Delete.
 */
using System;
using System.Collections.Generic;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    public class SecRules : IEnumerable<SecRule>
    {
        readonly SecRuleCollection _internalCollection;
        OLSecurity _securityRoot;
        string _permissionName;

        /// <summary>
        /// Internal so that only the owning security code builds the list; it stays empty and
        /// unbound until Create is called.
        /// </summary>
        internal SecRules()
        {
            _internalCollection = new SecRuleCollection();
        }

        #region Exposed interfaces

        public int Count => _internalCollection.Count;

        public SecRule this[int index] => _internalCollection[index];

        public SecRule this[string name] => _internalCollection[name];

        /// <summary>
        /// Returns null instead of throwing when no rule matches name, which the string overload of
        /// Delete relies on.
        /// </summary>
        public SecRule TryGetItem(string name)
        {
            _internalCollection.TryGetValue(name, out var rule);
            return rule;
        }

        public bool Contains(string key)
        {
            return _internalCollection.Contains(key);
        }

        public bool Append(SecRule rule)
        {
            if (rule == null)
                throw new ArgumentNullException(nameof(rule));

            // rule.Create binds the rule to this root and permission; a false result ends Append
            // before any database write.
            if (!rule.Create(_securityRoot, _permissionName))
                return false;

            IGenericCommand cmd = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            cmd.CommandText =
                       @"INSERT INTO USysSecurityRules
                                      (PermissionName,RuleName,Description,ParameterDesc,ParameterType)
                                   VALUES
                                      (@PermissionName,@RuleName,@Description,@ParameterDesc,@ParameterType)";
            cmd.AppendInParameter("PermissionName", typeof(string), _permissionName);
            cmd.AppendInParameter("RuleName", typeof(string), rule.Name);
            cmd.AppendInParameter("Description", typeof(string), rule.Description);
            cmd.AppendInParameter("ParameterDesc", typeof(string), rule.ParameterName);
            cmd.AppendInParameter("ParameterType", typeof(short), rule.ParameterType);
            GenericCommandExecuteResult result = cmd.TryExecuteNonQuery();
            // The rule is cached only after the insert succeeds, keeping the list in step with the
            // table; on failure the caller gets false and the list is unchanged.
            if (result.State.IsSucceeded)
            {
                _internalCollection.Add(rule);
                return true;
            }

            return false;
        }

        /// <summary>
        /// The index refers to the order of the cached list, not to any order in the table.
        /// </summary>
        public bool Delete(int index)
        {
            return Delete(this[index]);
        }

        /// <summary>
        /// An unknown name makes TryGetItem return null, which Delete(SecRule) turns into false
        /// without touching the database.
        /// </summary>
        public bool Delete(string key)
        {
            return Delete(TryGetItem(key));
        }

        public bool Delete(SecRule rule)
        {
            if (rule == null)
                return false;

            IGenericCommand cmd = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            cmd.CommandText =
                   @"DELETE FROM USysSecurityRules WHERE RuleName=@RuleName AND PermissionName=@PermissionName";
            cmd.AppendInParameter("RuleName", typeof(string), rule.Name);
            cmd.AppendInParameter("PermissionName", typeof(string), _permissionName);
            GenericCommandExecuteResult result = cmd.TryExecuteNonQuery();
            if (result.State.IsSucceeded)
            {
                _internalCollection.Remove(rule);
                return true;
            }

            return false;
        }

        #endregion Exposed interfaces

        #region Internal interfaces

        /// <summary>
        /// Stores the root and permission first because every later Append and Delete builds its
        /// command from them.
        /// </summary>
        internal bool Create(OLSecurity securityRoot, string permissionName)
        {
            _securityRoot = securityRoot;
            _permissionName = permissionName;

            IGenericCommand cmd = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            cmd.CommandText = @"SELECT * FROM USysSecurityRules WHERE PermissionName=@PermissionName";
            cmd.AppendInParameter("PermissionName", typeof(string), _permissionName);
            using (var reader = cmd.ExecuteReader())
            {
                while (reader.Read())
                {
                    SecRule rule = new SecRule();
                    // Each loaded rule is bound to the root and permission before its columns are
                    // copied in; the result of its Create is not checked here.
                    rule.Create(_securityRoot, _permissionName);
                    rule.Name = reader.GetString("RuleName");
                    rule.Description = reader.GetString("Description");
                    rule.ParameterName = reader.GetString("ParameterDesc");
                    rule.ParameterType = reader.GetInt16("ParameterType");
                    _internalCollection.Add(rule);
                }
            }

            return true;
        }

        internal void Destroy()
        {
            // Each rule is released before the list is cleared; the permission name is kept.
            foreach (SecRule rule in _internalCollection)
            {
                rule.Destroy();
            }

            _securityRoot = null;
            _internalCollection.Clear();
        }

        #endregion Internal interfaces

        #region IEnumerable Members

        public IEnumerator<SecRule> GetEnumerator()
        {
            return _internalCollection.GetEnumerator();
        }

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return _internalCollection.GetEnumerator();
        }

        #endregion IEnumerable Members
    }
}

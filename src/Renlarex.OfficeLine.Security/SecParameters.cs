/*
 * Loads, adds and deletes the comparison parameters of one rule within a permission, keeping the
 * USysSecurityParameter table and an in-memory collection keyed by parameter Id in step. Create
 * must run first; it binds the security root, permission, rule and parameter type, clears any
 * earlier content and reads every row for that rule. The parameter type decides how the stored
 * value strings are turned into objects on load. Append and Delete change the collection only
 * after the database command reports success, and unlike the option list, out-of-range indexes and
 * unknown ids yield null rather than throwing.
 */
using System;
using System.Collections.Generic;
using System.Text;

using Renlarex.Core.Tools;

using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    public class SecParameters : IEnumerable<SecParameter>
    {
        OLSecurity _securityRoot;
        string _permissionName;
        string _ruleName;
        /// <summary>
        /// Parameter type code that chooses the value conversion in Create; it does not filter
        /// rows.
        /// </summary>
        Int16 _parameterType;

        /// <summary>
        /// Readonly, so Destroy empties this one collection instead of replacing it.
        /// </summary>
        readonly SecParameterCollection _internalCollection;

        internal SecParameters()
        {
            _internalCollection = new SecParameterCollection();
        }

        public int Count
        {
            get
            {
                return _internalCollection.Count;
            }
        }

        public SecParameter this[int index]
        {
            get
            {
                // An index outside 0..Count-1, such as -1 or Count, gives null, which Delete(int)
                // turns into false.
                if (index >= 0 && index < Count)
                    return _internalCollection[index];
                return null;
            }
        }

        public SecParameter this[string id]
        {
            get
            {
                // Checks first so an unknown id returns null rather than letting the keyed lookup
                // throw.
                if (!_internalCollection.Contains(id)) return null;
                return _internalCollection[id];
            }
        }

        public bool Append(SecParameter parameter)
        {
            if (parameter == null)
            {
                throw new ArgumentNullException("parameter");
            }
            // Needs Create to have set the root; the permission and rule come from the fields, not
            // from the parameter.
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            command.CommandText = @"INSERT INTO USysSecurityParameter
                                        (PermissionName,RuleName,UserType,UserName,CompareOperator,CompareValue,CompareValue2)
                                    VALUES
                                        (@PermissionName,@RuleName,@UserType,@UserName,@CompareOperator,@CompareValue,@CompareValue2)";
            command.AppendInParameter("PermissionName", typeof(string), _permissionName);
            command.AppendInParameter("RuleName", typeof(string), _ruleName);
            command.AppendInParameter("UserType", typeof(Int16), parameter.UserType);
            command.AppendInParameter("UserName", typeof(string), parameter.UserName);
            command.AppendInParameter("CompareOperator", typeof(Int16), parameter.Operator);
            // Both values are sent as string parameters whatever object they hold; Create converts
            // them back according to the parameter type.
            command.AppendInParameter("CompareValue", typeof(string), parameter.Value1);
            command.AppendInParameter("CompareValue2", typeof(string), parameter.Value2);
            if (command.TryExecuteNonQuery().State.IsSucceeded)
            {
                // Reads the identity last generated on this connection to learn the new
                // ParameterID; this must happen before Add because the collection keys on the Id.
                using (IGenericReader reader = _securityRoot.Device.GenericConnection.ExecuteReader("SELECT @@Identity As lID"))
                {
                    if (reader.Read())
                    {
                        // The identity comes back as a decimal and is narrowed to int.
                        parameter.Id = (int)reader.GetDecimal("lID");
                    }
                    else
                    {
                        // With no identity row the method returns false and the parameter is not
                        // added to the collection, although the insert itself has run.
                        return false;
                    }
                }

                // Append to internal collection
                _internalCollection.Add(parameter);

                return true;
            }
            else
            {
                return false;
            }
        }

        /// <summary>
        /// Deletes the parameter at the given index
        /// </summary>
        /// <param name="index">Index of parameter to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(int index)
        {
            return Delete(this[index]);
        }

        /// <summary>
        /// Deletes the parameter with the given id
        /// </summary>
        /// <param name="id">Id of parameter to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(string id)
        {
            // An unknown id yields null from the indexer and thus false.
            return Delete(this[id]);
        }

        /// <summary>
        /// Deletes the given parameter
        /// </summary>
        /// <param name="parameter">Parameter to delete</param>
        /// <returns>true: successful</returns>
        public bool Delete(SecParameter parameter)
        {
            if (parameter == null) return false;

            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            // Deletes by ParameterID alone, without filtering on permission or rule.
            command.CommandText = @"DELETE FROM USysSecurityParameter WHERE ParameterID=@Parameter";
            command.AppendInParameter("Parameter", typeof(Int32), parameter.Id);

            // Removal from memory only follows a successful delete, so a failed command leaves the
            // collection as it was.
            if (command.TryExecuteNonQuery().State.IsSucceeded)
            {
                // Remove from collection
                _internalCollection.Remove(parameter);
                return true;
            }
            return false;
        }

        internal bool Create(OLSecurity securityRoot, string permissionName, string ruleName, Int16 parameterType)
        {
            // Clears the earlier load, so calling Create again reloads instead of adding
            // duplicates; a duplicate Id would make Add throw.
            Destroy();

            _securityRoot = securityRoot;
            _permissionName = permissionName;
            _ruleName = ruleName;
            _parameterType = parameterType;

            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            // Loads every parameter of this rule under this permission, for all users and groups.
            command.CommandText = @"SELECT * FROM USysSecurityParameter WHERE PermissionName=@PermissionName AND RuleName=@RuleName";
            command.AppendInParameter("PermissionName", typeof(String), _permissionName);
            command.AppendInParameter("RuleName", typeof(string), _ruleName);

            using (IGenericReader reader = command.ExecuteReader())
            {
                while (reader.Read())
                {
                    SecParameter parameter = new SecParameter();
                    parameter.Id = reader.GetInt32("ParameterID");
                    parameter.UserType = (UserType)reader.GetInt16("UserType");
                    parameter.UserName = reader.GetString("UserName");
                    parameter.Operator = (ParameterOperator)(reader.GetInt16("CompareOperator"));
                    // Integer and BusinessObject values go through ConversionHelper.ToInt32, Money
                    // and Static_Enum through ToDecimal, DateTime and Boolean through their own
                    // helpers, and any other type code keeps the raw strings.
                    switch (_parameterType)
                    {
                        case (Int16)ParameterType.Integer:
                        case (Int16)ParameterType.BusinessObject:
                            parameter.Value1 = ConversionHelper.ToInt32(reader.GetString("CompareValue"));
                            parameter.Value2 = ConversionHelper.ToInt32(reader.GetString("CompareValue2"));
                            break;
                        case (Int16)ParameterType.Money:
                        case (Int16)ParameterType.Static_Enum:
                            parameter.Value1 = ConversionHelper.ToDecimal(reader.GetString("CompareValue"));
                            parameter.Value2 = ConversionHelper.ToDecimal(reader.GetString("CompareValue2"));
                            break;
                        case (Int16)ParameterType.DateTime:
                            parameter.Value1 = ConversionHelper.ToDateTime(reader.GetString("CompareValue"));
                            parameter.Value2 = ConversionHelper.ToDateTime(reader.GetString("CompareValue2"));
                            break;
                        case (Int16)ParameterType.Boolean:
                            parameter.Value1 = ConversionHelper.ToBoolean(reader.GetString("CompareValue"));
                            parameter.Value2 = ConversionHelper.ToBoolean(reader.GetString("CompareValue2"));
                            break;
                        default:
                            parameter.Value1 = reader.GetString("CompareValue");
                            parameter.Value2 = reader.GetString("CompareValue2");
                            break;
                    }
                    // Id is already set from ParameterID, which the collection uses as key.
                    _internalCollection.Add(parameter);
                }
            }
            return true;
        }

        internal void Destroy()
        {
            // Only the root is dropped; permission, rule and type stay until the next Create
            // overwrites them.
            _securityRoot = null;
            _internalCollection.Clear();
        }

        #region IEnumerable<SecParameter> Members

        /// <summary>
        /// Enumerates in load and insertion order.
        /// </summary>
        public IEnumerator<SecParameter> GetEnumerator()
        {
            return _internalCollection.GetEnumerator();
        }

        #endregion

        #region IEnumerable Members

        System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator()
        {
            return _internalCollection.GetEnumerator();
        }

        #endregion


    }
}

/*
 * Keeps an in-memory list of client-access entries read from the USysSecurityClients table, and
 * resolves what right a user or group has for a given mandant. Create must run first: it binds the
 * security root and loads every row, and the other members depend on those two fields. Append and
 * Delete write to the database first, and change the list and bump the root's revision only when
 * the command succeeds. ValidateUser and ValidateGroup read entries through the root's Clients
 * collection. Destroy releases each client and nulls both fields until Create is called again.
 */
using System;
using System.Collections;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Security
{
    using System.ServiceModel;
    using Renlarex.OfficeLine.Data;
    
    // INFO: Clients (or Firmen, Mandanten)
    
    public class SecClients: IEnumerable<SecClient>
    {
        /// <summary>
        /// Set only by Create and cleared by Destroy; Append, Delete and both Validate methods
        /// dereference it.
        /// </summary>
        private OLSecurity _securityRoot;
        /// <summary>
        /// Becomes null after Destroy, so Count, the indexers and enumeration throw
        /// NullReferenceException until Create runs again.
        /// </summary>
        private SecClientCollection _internalCollection = new SecClientCollection();
        
        public Int32 Count
        {
            get { return _internalCollection.Count; }
        }
        
        public SecClient this[Int32 index]
        {
            get { return _internalCollection[index]; }
        }
        
        public SecClient this[String key]
        {
            get { return _internalCollection[key]; }
        }
        
        /// <summary>
        /// Looks an entry up by its three-part identity, the same columns the DELETE statement uses
        /// as its key.
        /// </summary>
        public SecClient this[UserType userType, String userName, Int16 mandantId]
        {
            get { return _internalCollection[userType, userName, mandantId]; }
        }
        
        /// <summary>
        /// The success flag from TryGetValue is discarded, and the out value is returned as the
        /// collection leaves it. Delete(String) passes that value on, and Delete returns false when
        /// it is null.
        /// </summary>
        public SecClient TryGetItem(String key)
        {
            SecClient returnValue;
            
            _internalCollection.TryGetValue(key, out returnValue);
            return returnValue;
        }
        
        public Boolean TryGetItem(UserType userType, String userName, Int16 mandantId, out SecClient client)
        {
            return _internalCollection.TryGetValue(userType, userName, mandantId, out client);
        }
        
        public Boolean Append(SecClient client)
        {
            if (client == null)
            {
                throw new ArgumentNullException("client");
            }
            
            // The client is bound to the root before the insert, so it stays bound even when the
            // insert fails and the method returns false.
            client.Create(_securityRoot);
            
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            
            command.CommandText = "INSERT INTO USysSecurityClients (ClientNr,UserType,UserName,Rights) VALUES (@ClientNr,@UserType,@UserName,@Rights)";
            
            // The enum values UserType and Right are sent as Int16, which matches how Create casts
            // them back when reading rows.
            command.AppendInParameter("ClientNr", typeof(Int16), client.MandantId);
            command.AppendInParameter("UserType", typeof(Int16), client.UserType);
            command.AppendInParameter("UserName", typeof(String), client.UserName);
            command.AppendInParameter("Rights", typeof(Int16), client.Right);
            
            // The list is changed only after the row is stored, so a failed insert leaves memory
            // and database in step.
            if (command.TryExecuteNonQuery().State.IsSucceeded == true)
            {
                _internalCollection.Add(client);
                _securityRoot.IncrementRevision();
                return true;
            }
            
            return false;
        }
        
        public Boolean Delete(Int32 index)
        {
            return Delete(this[index]);
        }
        
        public Boolean Delete(String key)
        {
            return Delete(TryGetItem(key));
        }
        
        public Boolean Delete(SecClient client)
        {
            if (client == null)
            {
                return false;
            }
            
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            
            // Rights is not part of the match: only mandant, user type and name identify the row
            // to delete.
            command.CommandText = "DELETE FROM USysSecurityClients WHERE ClientNr=@ClientNr AND UserType=@UserType AND UserName=@UserName";
            
            command.AppendInParameter("ClientNr", typeof(Int16), client.MandantId);
            command.AppendInParameter("UserType", typeof(Int16), client.UserType);
            command.AppendInParameter("UserName", typeof(String), client.UserName);
            
            // On failure the entry stays in the list and the revision is unchanged.
            if (command.TryExecuteNonQuery().State.IsSucceeded == true)
            {
                _internalCollection.Remove(client);
                _securityRoot.IncrementRevision();
                return true;
            }
            
            return false;
        }
        
        /// <summary>
        /// Validiert die Rechte des Benutzers für einen Mandanten
        /// </summary>
        /// <param name="mandantId">Id des Mandatens</param>
        /// <param name="rightToValidate">Zu prüfendes Recht</param>
        /// <param name="userName">Zu prüfender Benutzername</param>
        /// <returns></returns>
        public ClientRights ValidateUser(Int16 mandantId, UserRights rightToValidate, String userName)
        {
            // Each flag records whether any matching entry carried that right; when several are
            // set, None wins over ReadOnly, and ReadOnly wins over Unlimited.
            Boolean readOnlyRight = false;
            Boolean winNtGroup = false;
            Boolean unlimitedRight = false;
            
            SecClient client;
            // Each returned entry has a Name, checked as a user entry, and Groups, checked as
            // group entries in the second phase.
            var securityEntry = _securityRoot.GetNTGroupMembership(userName);
            
            // User-level phase: entries of type User are looked up by each membership entry's name
            // for this mandant.
            foreach (var secUser in securityEntry)
            {
                if (_securityRoot.Clients.TryGetItem(UserType.User, secUser.Name, mandantId, out client))
                {
                    switch (client.Right)
                    {
                        case ClientRights.None:
                            winNtGroup = true;
                            break;
                        case ClientRights.Unlimited:
                            unlimitedRight = true;
                            break;
                        case ClientRights.ReadOnly:
                            readOnlyRight = true;
                            break;
                    }
                }
            }
            
            if (winNtGroup == true)
            {
                // last right found by user level
                return ClientRights.None;
            }
            
            // ReadOnly only satisfies a read request. For example, entries with ReadOnly and
            // Unlimited checked for a non-Read right give None, because ReadOnly is tested before
            // Unlimited.
            if (readOnlyRight == true)
            {
                if (rightToValidate == UserRights.Read)
                {
                    return ClientRights.ReadOnly;
                }
                
                return ClientRights.None;
            }
            
            if (unlimitedRight == true)
            {
                return ClientRights.Unlimited;
            }
            
            // Reached only when no user-level entry matched, since any set flag returns above, so
            // all three flags are still false here and group results are not mixed with user
            // results.
            foreach (var secUser in securityEntry)
            {
                foreach (var group in secUser.Groups)
                {
                    if (_securityRoot.Clients.TryGetItem(UserType.Group, group.Name, mandantId, out client))
                    {
                        switch (client.Right)
                        {
                            case ClientRights.None:
                                winNtGroup = true;
                                break;
                            case ClientRights.Unlimited:
                                unlimitedRight = true;
                                break;
                            case ClientRights.ReadOnly:
                                readOnlyRight = true;
                                break;
                        }
                    }
                }
            }
            
            if (winNtGroup == true)
            {
                // last right found by group level
                return ClientRights.None;
            }
            
            if (readOnlyRight == true)
            {
                if (rightToValidate == UserRights.Read)
                {
                    return ClientRights.ReadOnly;
                }
                
                return ClientRights.None;
            }
            
            if (unlimitedRight == true)
            {
                return ClientRights.Unlimited;
            }
            
            // Default means no user or group entry exists for this mandant.
            return ClientRights.Default;
        }
        
        /// <summary>
        /// Checks the named group's own entry first, then the entries of every root group for which
        /// IsGroupMemberInGroup(groupName) is true. Unlike ValidateUser, an Unlimited entry sets no
        /// flag, so this method never returns Unlimited. When only Unlimited entries match, the
        /// result is Default.
        /// </summary>
        public ClientRights ValidateGroup(Int16 mandantId, UserRights rightToValidate, String groupName)
        {
            Boolean readOnlyRight = false;
            Boolean noneRight = false;
            
            SecClient client;
            
            if (_securityRoot.Clients.TryGetItem(UserType.Group, groupName, mandantId, out client))
            {
                switch (client.Right)
                {
                    case ClientRights.None:
                        noneRight = true;
                        break;
                    case ClientRights.Unlimited:
                        break;
                    case ClientRights.ReadOnly:
                        readOnlyRight = true;
                        break;
                }
            }
            
            if (noneRight == true)
            {
                // last right found by group level
                return ClientRights.None;
            }
            
            if (readOnlyRight == true)
            {
                if (rightToValidate == UserRights.Read)
                {
                    return ClientRights.ReadOnly;
                }
                else
                {
                    return ClientRights.None;
                }
            }
            
            // Reached only with both flags false, because either flag set by the direct lookup
            // returns above.
            foreach (var group in _securityRoot.Groups)
            {
                if (group.IsGroupMemberInGroup(groupName) == true)
                {
                    if (_securityRoot.Clients.TryGetItem(UserType.Group, group.Name, mandantId, out client))
                    {
                        switch (client.Right)
                        {
                            case ClientRights.None:
                                noneRight = true;
                                break;
                            case ClientRights.Unlimited:
                                break;
                            case ClientRights.ReadOnly:
                                readOnlyRight = true;
                                break;
                        }
                    }
                }
            }
            
            if (noneRight == true)
            {
                // last right found by group level
                return ClientRights.None;
            }
            
            if (readOnlyRight == true)
            {
                if (rightToValidate == UserRights.Read)
                {
                    return ClientRights.ReadOnly;
                }
                else
                {
                    return ClientRights.None;
                }
            }
            
            // Returned when neither the direct entry nor any related group's entry holds None or
            // ReadOnly.
            return ClientRights.Default;
        }
        
        internal Boolean Create(OLSecurity securityRoot)
        {
            // Destroy runs first so clients from an earlier load are released before the fields
            // are replaced.
            Destroy();
            
            _securityRoot = securityRoot;
            _internalCollection = new SecClientCollection();
            
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();
            
            command.CommandText = "SELECT * FROM USysSecurityClients";
            
            using (var reader = command.ExecuteReader())
            {
                while (reader.Read() == true)
                {
                    SecClient client = new SecClient();
                    // Each client is bound to the root before its columns are copied in, the same
                    // order Append uses.
                    client.Create(_securityRoot);
                    
                    client.MandantId = reader.GetInt16("ClientNr");
                    // The stored Int16 values are cast straight to the enums with no range check,
                    // so an unknown number becomes an unnamed enum value.
                    client.Right = (ClientRights)reader.GetInt16("Rights");
                    client.UserType = (UserType)reader.GetInt16("UserType");
                    client.UserName = reader.GetString("UserName");
                    
                    _internalCollection.Add(client);
                }
            }
            
            // No path returns false; read or connection errors surface as exceptions.
            return true;
        }
        
        internal void Destroy()
        {
            // The null check lets Destroy run safely when Create has already cleared the list or
            // Destroy is called twice.
            if (_internalCollection != null)
            {
                foreach (var client in _internalCollection)
                {
                    client.Destroy();
                }
            }
            
            _securityRoot = null;
            _internalCollection = null;
        }
        
        public IEnumerator<SecClient> GetEnumerator()
        {
            return _internalCollection.GetEnumerator();
        }
        
        IEnumerator IEnumerable.GetEnumerator()
        {
            return _internalCollection.GetEnumerator();
        }
    }
}

using System;
using System.Collections.ObjectModel;
using System.Globalization;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Security
{
    /// <summary>
    /// One row of USysSecurityClients: the access of a user or group to one client (mandant).
    /// </summary>
    public class SecClient
    {
        private OLSecurity _securityRoot;

        public Int16 MandantId { get; set; }

        public ClientRights Right { get; set; }

        public UserType UserType { get; set; }

        public String UserName { get; set; }

        /// <summary>
        /// The key the entry is stored under in SecClients.
        /// </summary>
        public String Key
        {
            get { return SecClientCollection.GetKey(UserType, UserName, MandantId); }
        }

        /// <summary>
        /// Reads the stored right again; false when the row no longer exists.
        /// </summary>
        public Boolean Refresh()
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();

            command.CommandText = "SELECT Rights FROM USysSecurityClients WHERE ClientNr=@ClientNr AND UserType=@UserType AND UserName=@UserName";

            command.AppendInParameter("ClientNr", typeof(Int16), MandantId);
            command.AppendInParameter("UserType", typeof(Int16), UserType);
            command.AppendInParameter("UserName", typeof(String), UserName);

            using (var reader = command.ExecuteReader())
            {
                if (reader.Read() == true)
                {
                    Right = (ClientRights)reader.GetInt16(0);
                    return true;
                }
            }

            return false;
        }

        /// <summary>
        /// Writes the right of the entry; the row is found by client number, user type and name.
        /// </summary>
        public Boolean Update()
        {
            IGenericCommand command = _securityRoot.Device.GenericConnection.CreateSqlStringCommand();

            command.CommandText = "UPDATE USysSecurityClients SET Rights=@Rights WHERE ClientNr=@ClientNr AND UserType=@UserType AND UserName=@UserName";

            command.AppendInParameter("Rights", typeof(Int16), Right);
            command.AppendInParameter("ClientNr", typeof(Int16), MandantId);
            command.AppendInParameter("UserType", typeof(Int16), UserType);
            command.AppendInParameter("UserName", typeof(String), UserName);

            if (command.TryExecuteNonQuery().State.IsSucceeded == true)
            {
                _securityRoot.IncrementRevision();
                return true;
            }

            return false;
        }

        internal void Create(OLSecurity securityRoot)
        {
            _securityRoot = securityRoot;
        }

        internal void Destroy()
        {
            _securityRoot = null;
        }
    }

    /// <summary>
    /// Client entries keyed by user type, upper-cased name and client number, so lookups ignore
    /// the case and trailing blanks of the name.
    /// </summary>
    public class SecClientCollection : KeyedCollection<String, SecClient>
    {
        public SecClientCollection() : base(StringComparer.OrdinalIgnoreCase)
        {
        }

        internal static String GetKey(UserType userType, String userName, Int16 mandantId)
        {
            return String.Format(CultureInfo.InvariantCulture, "{0}_{1}_{2}", (Int16)userType, (userName ?? String.Empty).ToUpperInvariant().TrimEnd(), mandantId);
        }

        protected override String GetKeyForItem(SecClient item)
        {
            return item.Key;
        }

        public SecClient this[UserType userType, String userName, Int16 mandantId]
        {
            get { return this[GetKey(userType, userName, mandantId)]; }
        }

        public Boolean TryGetValue(String key, out SecClient item)
        {
            if (key != null && Contains(key))
            {
                item = this[key];
                return true;
            }

            item = null;
            return false;
        }

        public Boolean TryGetValue(UserType userType, String userName, Int16 mandantId, out SecClient item)
        {
            return TryGetValue(GetKey(userType, userName, mandantId), out item);
        }
    }

    /// <summary>
    /// One membership of a database role: the role (group) and the user or group that is in it.
    /// </summary>
    internal class SecGroupMember
    {
        public String GroupName { get; set; }

        public String MemberName { get; set; }
    }
}

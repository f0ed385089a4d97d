/*
 * Fronts the all-user and per-user property sets of one mandant and keeps them in step with other
 * users. It creates a PropertiesAllUsers and a PropertiesUser with itself as parent.
 * PropertiesUser calls ProcessNotifications before loading, which queries the "Mandant"
 * subscription and can reset both sets' data, and TriggerNotification after updating an existing
 * row, which signals that channel and resets the compiled metadata cache for this database and
 * mandant. GetValue and UpdateProperty route by forAllUsers; shorter overloads fill in fiscal year
 * 0, partner "*" and, where the flag is left out, the all-user set.
 */
namespace Renlarex.OfficeLine.Engine
{
    using System;
    using Renlarex.Core.MultiUser;
    using Renlarex.MultiUser.OfficeLine;
    using Renlarex.Core.Tools;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Devices;
    using Renlarex.OfficeLine.Data.Devices.Main;
    using Renlarex.OfficeLine.Data.Entities.Main;
    using Renlarex.OfficeLine.Security;

    public class PropertyManager : IStatusBoundObject
    {
        #region Other

        /// <summary>
        /// Partner id used by every overload that takes none.
        /// </summary>
        private const string _defaultPartnerId = "*";

        #endregion

        #region Fields

        private readonly PropertiesAllUsers _propertiesAllUsers;
        private readonly PropertiesUser _propertiesUser;
        private readonly short _mandantId;
        private readonly IMultiUserContext _multiUserContext;
        /// <summary>
        /// Replaced on each SetNotification, so after a MultiUser reset notifications are queried
        /// under the new subscription.
        /// </summary>
        private string _notificationKey;
        /// <summary>
        /// Captured at construction so TriggerNotification can reset the compiled cache without
        /// keeping the device.
        /// </summary>
        private string _databaseName;

        #endregion

        #region Ctor
/// <summary>
/// Für das Lesen oder Schreiben von Benutzerdefinierten Eigenschaften werden die Propertymanager Klassen PropertiesAllUsers.cs oder PropertiesUser.cs eingesetzt. 
/// </summary>
/// <param name="device">Mandant-Datenbank</param>
/// <param name="mandantId">Mandant-Identifikator</param>
/// <param name="benutzer">Windows-Benutzer oder auf Anwendungsebene benutzerdefinierter Benutzer</param>
/// <param name="multiUserContext">Multi-User Context</param>
        public PropertyManager(MainDevice device, short mandantId, Benutzer benutzer, IMultiUserContext multiUserContext)
        {
            this._mandantId = mandantId;
            this._databaseName = device.SourceConfiguration.DatabaseName;
            this._multiUserContext = multiUserContext;
            this._propertiesAllUsers = new PropertiesAllUsers(device, mandantId, this);
            this._propertiesUser = new PropertiesUser(device, mandantId, benutzer, this);
            this.SetNotification();
        }

        #endregion

        #region IStatusBoundObject Members

        public void Reset(StatusBinding statusBinding)
        {
            this.InternalReset(statusBinding);

            // Both sets are reset first; a MultiUser flag additionally renews the subscription and
            // so produces a new key.
            if ((statusBinding & StatusBinding.MultiUser) == StatusBinding.MultiUser)
                this.SetNotification();
        }

        public void Load()
        {
            this.InternalLoad();
        }

        private void SetNotification()
        {
            this._notificationKey = NotificationHandler.Current.Subscribe(this._multiUserContext, "Mandant");
        }

        #endregion
        /// <summary>
        /// PropertiesAllUsers Objekt
        /// </summary>
        #region Public Properties

        public PropertiesAllUsers PropertiesAllUsers
        {
            get { return _propertiesAllUsers; }
        }

        public PropertiesUser PropertiesUser
        {
            get { return _propertiesUser; }
        }

        /// <summary>
        /// The all-user set takes fiscal year and partner before the default, while the per-user
        /// set takes no fiscal year, so fiscalyear is ignored when forAllUsers is false.
        /// </summary>
        public object GetValue(int property, object defaultValue, short fiscalyear, string partnerId, bool forAllUsers)
        {
            if (forAllUsers)
                return this.PropertiesAllUsers.GetValue(property, fiscalyear, partnerId, defaultValue);
            
            return this.PropertiesUser.GetValue(property, partnerId, defaultValue);
        }

        public object GetValue(int property, object defaultValue, short fiscalyear, bool forAllUsers)
        {
            return this.GetValue(property, defaultValue, fiscalyear, PropertyManager._defaultPartnerId, forAllUsers);
        }

        public object GetValue(int property, object defaultValue, short fiscalyear)
        {
            return this.GetValue(property, defaultValue, fiscalyear, PropertyManager._defaultPartnerId, true);
        }

        /// <summary>
        /// Overloads without a forAllUsers argument read from the all-user set with fiscal year 0;
        /// the one-argument form also uses null as the default.
        /// </summary>
        public object GetValue(int property, object defaultValue)
        {
            return this.GetValue(property, defaultValue, 0, PropertyManager._defaultPartnerId, true);
        }

        public object GetValue(int property)
        {
            return this.GetValue(property, null, 0, PropertyManager._defaultPartnerId, true);
        }

        public object GetValue(int property, object defaultValue, bool forAllUsers)
        {
            return this.GetValue(property, defaultValue, 0, PropertyManager._defaultPartnerId, forAllUsers);
        }

        public object GetValue(int property, bool forAllUsers)
        {
            return this.GetValue(property, null, 0, PropertyManager._defaultPartnerId, forAllUsers);
        }


        /// <summary>
        /// Writes to the all-user set with fiscal year 0, partner "*", isCached false and
        /// attributes 0; the description is empty unless given.
        /// </summary>
        public bool UpdateProperty(int property, object value, int valueType)
        {
            return this.UpdateProperty(property, value, valueType, String.Empty, 0, PropertyManager._defaultPartnerId, false, 0, true);
        }

        public bool UpdateProperty(int property, object value, int valueType, string description)
        {
            return this.UpdateProperty(property, value, valueType, description, 0, PropertyManager._defaultPartnerId, false, 0, true);
        }

        public bool UpdateProperty(int property, object value, int valueType, string description, short fiscalyear, bool isCached, int attributes, bool forAllUsers)
        {
            return this.UpdateProperty(property, value, valueType, description, fiscalyear, PropertyManager._defaultPartnerId, isCached, attributes, forAllUsers);
        }

        public bool UpdateProperty(int property, object value, int valueType, string description, short fiscalyear, string partnerId, bool isCached, int attributes, bool forAllUsers)
        {
            // The type arrives as a plain int; any value that is not a defined MandantPropertyType
            // member is stored as String rather than cast.
            MandantPropertyType convertedValueType = System.Enum.IsDefined(typeof(MandantPropertyType), valueType)
                ? (MandantPropertyType) valueType
                : MandantPropertyType.String;

            if (forAllUsers)
                return this.PropertiesAllUsers.Update(property, fiscalyear, partnerId, value, convertedValueType, description, isCached, attributes);
            
            // The per-user set keeps no description, fiscal year, cache flag or attributes, so
            // those arguments are dropped here.
            return this.PropertiesUser.Update(property, partnerId, value, convertedValueType);
        }

        #endregion

        #region Inner Methods

        private void InternalReset(StatusBinding statusBinding)
        {
            ((IStatusBoundObject)_propertiesAllUsers).Reset(statusBinding);
            ((IStatusBoundObject)_propertiesUser).Reset(statusBinding);
        }

        private void InternalLoad()
        {
            ((IStatusBoundObject)_propertiesAllUsers).Load();
            ((IStatusBoundObject)_propertiesUser).Load();
        }

        internal void ProcessNotifications()
        {
            // The callback resets both sets with StatusBinding.Data, which makes PropertiesUser
            // clear its caches and reload on its next access.
            NotificationHandler.Current.Query(this._notificationKey, () => this.InternalReset(StatusBinding.Data));
        }

        internal void TriggerNotification()
        {
            // Signals other users first, then clears compiled metadata for this database and
            // mandant.
            this._multiUserContext.TriggerNotification("Mandant");

            ResetCompiledCache(this._databaseName, this._mandantId);
        }

        private static void ResetCompiledCache(string database, short mandantId)
        {
            // Any failure here, including failing to open the global device, is swallowed, so a
            // saved property still reports success.
            try
            {
                using (var globalDevice = GlobalDevice.Create())
                {
                    var args = new CompiledMetadataCacheTools.ResetParams
                    {
                        Mandant = mandantId,
                        Database = database
                    };
                    // The using block disposes the global device after the reset, whether or not
                    // Reset throws.
                    CompiledMetadataCacheTools.Reset(globalDevice.GenericConnection, args);
                }
            }
            catch (Exception)
            {
                // das ist Kür und wird oft auch gar nicht benötigt
            }
        }
        
        #endregion
    }
}

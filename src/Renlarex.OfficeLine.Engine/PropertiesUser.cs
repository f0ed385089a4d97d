/*
 * Reads and writes per-user settings for one mandant and one user in the MandantenBenutzer table,
 * keyed by a property number and a partner id. The first access loads every row for that mandant
 * and user into _mandantPropertyCache. A key missing there is looked up singly in the database,
 * and keys found absent are recorded in a negative cache so later reads skip the database. Each
 * load first lets the parent PropertyManager process multi-user notifications, which can reset
 * this object and force a reload. Typed getters parse the stored text through PropertyConverter,
 * and Update saves a row and notifies other users when that row already existed.
 */
namespace Renlarex.OfficeLine.Engine
{
    using System;
    using System.Collections.Generic;
    using Renlarex.Core.Tools;
    using Renlarex.MultiUser.OfficeLine;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;
    using Renlarex.OfficeLine.Data.Devices;
    using Renlarex.OfficeLine.Data.Devices.Main;
    using Renlarex.OfficeLine.Security;

    public class PropertiesUser : IStatusBoundObject
    {
        #region Other

        /// <summary>
        /// Partner id used by every overload that takes none; it becomes part of the negative-cache
        /// key, so property 12 with this partner is remembered as "12*".
        /// </summary>
        private const string _defaultPartnerId = "*";

        #endregion

        #region Fields

        private readonly MainDevice _device;
        private readonly short _mandantId;
        private readonly Benutzer _benutzer;
        /// <summary>
        /// Owner that supplies ProcessNotifications before each load and TriggerNotification after
        /// updates of existing rows.
        /// </summary>
        private readonly PropertyManager _parent;
        /// <summary>
        /// Negative cache: each key is the property number as text followed by the partner id and
        /// marks a row the database did not return; only key presence is read, never the bool
        /// value.
        /// </summary>
        private readonly Dictionary<string, bool> _notExistingMandantenBenutzerItems;
        /// <summary>
        /// False until InternalLoad has filled _mandantPropertyCache, and set back to false by
        /// InternalReset so the next access reloads.
        /// </summary>
        private bool _loaded;
        /// <summary>
        /// Null until the first load; InternalReset clears its contents but keeps the instance.
        /// </summary>
        private MandantenBenutzerSet _mandantPropertyCache;

        #endregion

        #region Ctor

        public PropertiesUser(MainDevice device, short mandantId, Benutzer benutzer, PropertyManager parent)
        {
            this._device = device;
            this._mandantId = mandantId;
            this._benutzer = benutzer;
            this._parent = parent;
            this._notExistingMandantenBenutzerItems = new Dictionary<string, bool>();
        }

        #endregion

        #region IStatusBoundObject Members

        public void Reset(StatusBinding statusBinding)
        {
            // Only a Data or User flag clears the caches; other flags, such as MultiUser alone,
            // leave them intact.
            if ((statusBinding & StatusBinding.Data) == StatusBinding.Data || (statusBinding & StatusBinding.User) == StatusBinding.User)
                this.InternalReset();
        }

        public void Load()
        {
            this.InternalLoad();
        }

        #endregion

        #region Inner Methods

        private void InternalReset()
        {
            if (this._mandantPropertyCache != null)
                this._mandantPropertyCache.Clear();

            this._notExistingMandantenBenutzerItems.Clear();

            this._loaded = false;
        }

        private void InternalLoad()
        {
            // Runs before the _loaded check so pending changes from other users are applied first;
            // the parent's reset reaches InternalReset, clears _loaded, and the same call then
            // reloads.
            this._parent.ProcessNotifications();

            if (this._loaded)
                return;

            // Fetches every row for this mandant and user name in one query, so later lookups
            // usually hit the cache.
            QueryParameterList list = new QueryParameterList();
            list.AddClauseParameter("Mandant", this._mandantId);
            list.AddClauseParameter("UserName", this._benutzer.Name);

            this._mandantPropertyCache = this._device.Entities.MandantenBenutzer.GetList(list);
            // Absence recorded before the reload may no longer hold, so the negative cache starts
            // empty with the fresh list.
            this._notExistingMandantenBenutzerItems.Clear();

            this._loaded = true;
        }

        private MandantenBenutzerItem GetItem(int property, string partnerId)
        {
            // Applies notifications and ensures the cache exists on every lookup, not only the
            // first.
            this.InternalLoad();

            if (this._notExistingMandantenBenutzerItems.ContainsKey(property.ToString() + partnerId)) 
                return null;

            // Looks in the loaded list first; a row added elsewhere after the load is fetched
            // singly below and appended, so the next read finds it here.
            MandantenBenutzerItem item = this._mandantPropertyCache.FindItem(property, this._benutzer.Name, this._mandantId, partnerId);
            if (item != null) 
                return item;

            item = this._device.Entities.MandantenBenutzer.GetItem(property, this._benutzer.Name, this._mandantId, partnerId);
            if (item != null) 
                this._mandantPropertyCache.Add(item);

            return item;
        }

        /// <summary>
        /// Converts the stored text according to the row's own TypValue, so the runtime type of the
        /// result depends on how the row was saved; a missing row gives defaultValue and is
        /// recorded in the negative cache.
        /// </summary>
        public object GetValue(int property, string partnerId, object defaultValue)
        {
            MandantenBenutzerItem item = this.GetItem(property, partnerId);
            if (item == null)
            {
                // GetItem also returns null for keys already in the negative cache, so this check
                // avoids the exception Dictionary.Add throws on a duplicate key.
                if (!_notExistingMandantenBenutzerItems.ContainsKey(property.ToString() + partnerId))
                    _notExistingMandantenBenutzerItems.Add(property.ToString() + partnerId, true);

                return defaultValue;
            }

            return PropertyConverter.GetValue(item.TypValue, item.Wert, defaultValue);
        }

        /// <summary>
        /// Raw-text variant used by the typed getters: null when the row is missing, otherwise Wert
        /// unconverted, leaving parsing to PropertyConverter.
        /// </summary>
        private string GetValue(int property, string partnerId)
        {
            MandantenBenutzerItem item = this.GetItem(property, partnerId);
            if (item == null)
            {
                if (!_notExistingMandantenBenutzerItems.ContainsKey(property.ToString() +partnerId ))
                    _notExistingMandantenBenutzerItems.Add(property.ToString() + partnerId, true);

                return null;
            }

            return item.Wert;
        }

        #endregion

        #region Propertiers

        /// <summary>
        /// Each typed getter has three overloads: explicit partner and default, default partner "*"
        /// with explicit default, and default partner with the type's zero value (empty string, 0,
        /// false or DateTimeHelper.NullDate). Null or empty stored text yields the default.
        /// </summary>
        public string GetString(int property, string partnerId, string defaultValue)
        {
            return PropertyConverter.GetString(this.GetValue(property, partnerId), defaultValue);
        }

        public string GetString(int property, string defaultValue)
        {
            return this.GetString(property, _defaultPartnerId, defaultValue);
        }

        public string GetString(int property)
        {
            return this.GetString(property, _defaultPartnerId, string.Empty);
        }

        public short GetInt16(int property, string partnerId, short defaultValue)
        {
            return PropertyConverter.GetInt16(this.GetValue(property, partnerId), defaultValue);
        }

        public short GetInt16(int property, short defaultValue)
        {
            return this.GetInt16(property, _defaultPartnerId, defaultValue);
        }

        public short GetInt16(int property)
        {
            return this.GetInt16(property, _defaultPartnerId, 0);
        }

        public int GetInt32(int property, string partnerId, int defaultValue)
        {
            return PropertyConverter.GetInt32(this.GetValue(property, partnerId), defaultValue);
        }

        public int GetInt32(int property, int defaultValue)
        {
            return this.GetInt32(property, _defaultPartnerId, defaultValue);
        }

        public int GetInt32(int property)
        {
            return this.GetInt32(property, _defaultPartnerId, 0);
        }

        public float GetSingle(int property, string partnerId, float defaultValue)
        {
            return PropertyConverter.GetSingle(this.GetValue(property, partnerId), defaultValue);
        }

        public float GetSingle(int property, float defaultValue)
        {
            return this.GetSingle(property, _defaultPartnerId, defaultValue);
        }

        public float GetSingle(int property)
        {
            return this.GetSingle(property, _defaultPartnerId, 0F);
        }

        public double GetDouble(int property, string partnerId, double defaultValue)
        {
            return PropertyConverter.GetDouble(this.GetValue(property, partnerId), defaultValue);
        }

        public double GetDouble(int property, double defaultValue)
        {
            return this.GetDouble(property, _defaultPartnerId, defaultValue);
        }

        public double GetDouble(int property)
        {
            return this.GetDouble(property, _defaultPartnerId, 0D);
        }

        public decimal GetDecimal(int property, string partnerId, decimal defaultValue)
        {
            return PropertyConverter.GetDecimal(this.GetValue(property, partnerId), defaultValue);
        }

        public decimal GetDecimal(int property, decimal defaultValue)
        {
            return this.GetDecimal(property, _defaultPartnerId, defaultValue);
        }

        public decimal GetDecimal(int property)
        {
            return this.GetDecimal(property, _defaultPartnerId, decimal.Zero);
        }

        public DateTime GetDateTime(int property, string partnerId, DateTime defaultValue)
        {
            return PropertyConverter.GetDateTime(this.GetValue(property, partnerId), defaultValue);
        }

        public DateTime GetDateTime(int property, DateTime defaultValue)
        {
            return this.GetDateTime(property, _defaultPartnerId, defaultValue);
        }

        public DateTime GetDateTime(int property)
        {
            return this.GetDateTime(property, _defaultPartnerId, DateTimeHelper.NullDate);
        }

        public bool GetBoolean(int property, string partnerId, bool defaultValue)
        {
            return PropertyConverter.GetBoolean(this.GetValue(property, partnerId), defaultValue);
        }

        public bool GetBoolean(int property, bool defaultValue)
        {
            return this.GetBoolean(property, _defaultPartnerId, defaultValue);
        }

        public bool GetBoolean(int property)
        {
            return this.GetBoolean(property, _defaultPartnerId, false);
        }

        public bool Update(int property, string partnerId, object newValue, MandantPropertyType valueType)
        {
            // Drops any negative-cache entry so reads after this save look the row up again
            // instead of returning the default.
            if (this._notExistingMandantenBenutzerItems.ContainsKey(property.ToString() + partnerId))
                this._notExistingMandantenBenutzerItems.Remove(property.ToString() + partnerId);

            MandantenBenutzerItem item = this.GetItem(property, partnerId);
            // A missing row is created for this user, mandant and partner, and is saved as a new
            // row below.
            bool isNew = item == null;

            if (isNew)
                item = this._device.Entities.MandantenBenutzer.Create(property, this._benutzer.Name, this._mandantId, partnerId);

            // A null newValue is stored as a null Wert, which the typed getters treat like an
            // unset value and answer with their default.
            item.Typ = (short)valueType;
            item.Wert = PropertyConverter.ToString(item.TypValue, newValue);

            if (item.TrySave().IsSucceeded)
            {
                // Only updating an existing row notifies other users and resets the compiled
                // metadata cache; a newly created row is saved without a notification.
                if (!isNew)
                    this._parent.TriggerNotification();

                return true;
            }

            // A failed save returns false without throwing; the negative-cache entry removed above
            // stays removed.
            return false;
        }

        public bool Update(int property, object newValue, MandantPropertyType valueType)
        {
            return this.Update(property, _defaultPartnerId, newValue, valueType);
        }

        #endregion

        #region Public Properties

        /// <summary>
        /// Boolean settings are written with MandantPropertyType.Short and read back through
        /// GetBoolean with the default partner "*".
        /// </summary>
        public bool KommissionierungVerwenden
        {
            get { return this.GetBoolean(40002); }
            set { this.Update(40002, value, MandantPropertyType.Short); }
        }

        public bool GetKommissionierungVerwenden(bool defaultValue)
        {
            return this.GetBoolean(40002, defaultValue);
        }

        /// <summary>
        /// Integer settings read as 0 when unset; the Get...(defaultValue) companion lets callers
        /// supply another default.
        /// </summary>
        public int LabelBackColor
        {
            get { return this.GetInt32(10); }
            set { this.Update(10, value, MandantPropertyType.Int); }
        }

        public int GetLabelBackColor(int defaultValue)
        {
            return this.GetInt32(10, defaultValue);
        }

        public int LabelForeColor
        {
            get { return this.GetInt32(11); }
            set { this.Update(11, value, MandantPropertyType.Int); }
        }

        public int GetLabelForeColor(int defaultValue)
        {
            return this.GetInt32(11, defaultValue);
        }

        public int CutFieldBackColor
        {
            get { return this.GetInt32(12); }
            set { this.Update(12, value, MandantPropertyType.Int); }
        }

        public int GetCutFieldBackColor(int defaultValue)
        {
            return this.GetInt32(12, defaultValue);
        }

        public int DisabledForeColor
        {
            get { return this.GetInt32(13); }
            set { this.Update(13, value, MandantPropertyType.Int); }
        }

        public int GetDisabledForeColor(int defaultValue)
        {
            return this.GetInt32(13, defaultValue);
        }

        /// <summary>
        /// Has no companion getter taking a default, so an unset value always reads as 0.
        /// </summary>
        public short ZahlungsvorschlagVorlauftage
        {
            get { return this.GetInt16(20008); }
            set { this.Update(20008, value, MandantPropertyType.Short); }
        }
        
        public bool SachkontenaufteilungBruttoeingabe
        {
            get { return this.GetBoolean(12000); }
            set { this.Update(12000, value, MandantPropertyType.Short); }
        }

        public bool GetSachkontenaufteilungBruttoeingabe(bool defaultValue)
        {
            return this.GetBoolean(12000, defaultValue);
        }

        public short OPAusgleichAnzahlOps
        {
            get { return this.GetInt16(12001); }
            set { this.Update(12001, value, MandantPropertyType.Short); }
        }

        public short GetOPAusgleichAnzahlOps(short defaultValue)
        {
            return this.GetInt16(12001, defaultValue);
        }

        public short OPAusgleichSortierungOps
        {
            get { return this.GetInt16(12002); }
            set { this.Update(12002, value, MandantPropertyType.Short); }
        }

        public short GetOPAusgleichSortierungOps(short defaultValue)
        {
            return this.GetInt16(12002, defaultValue);
        }

        public bool GetBelegnummerErhoehung(bool defaultValue)
        {
            return this.GetBoolean(12003, defaultValue);
        }

        public bool BelegnummerErhoehung
        {
            get { return this.GetBoolean(12003); }
            set { this.Update(12003, value, MandantPropertyType.Short); }
        }

        public bool GetOPSucheAnzeigen(bool defaultValue)
        {
            return this.GetBoolean(12004, defaultValue);
        }

       public bool OPSucheAnzeigen
        {
            get { return this.GetBoolean(12004); }
            set { this.Update(12004, value, MandantPropertyType.Short); }
        }

        /// <summary>
        /// Read-only despite being a property; there is no setter, so changing this value goes
        /// through Update with property 200.
        /// </summary>
        public bool GetDateInputWithoutComma
        {
            get { return this.GetBoolean(200); }
        }
        #endregion
    }
}

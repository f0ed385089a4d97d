/*
 * Serves company-level settings as typed values with defaults the caller chooses, and writes them
 * back. Each setting is a row keyed by property id, fiscal year, company id and partner id. Every
 * read passes through InternalLoad, which first lets the parent PropertyManager process pending
 * notifications and, if nothing is loaded, fetches all of the company's rows in one query. GetItem
 * then checks the set of known-missing keys, the loaded list and finally a single device read. The
 * typed getters turn the stored text into a value through PropertyConverter, while Update creates
 * or changes a row, saves it and, for an existing row, notifies the parent. A Data status reset
 * drops the list, the missing-key set and the first-level cache together, and the named properties
 * fix the property id, year 0 and the default partner.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine {
    /// <summary>
    /// Settings store for one company (the mandant id given at construction), keyed by property id,
    /// fiscal year and partner id. Reads go through a negative-lookup set and a small first-level
    /// cache on top of a list loaded once from the Mandanten entities; all three are dropped
    /// together when a data status change arrives.
    /// </summary>
    public class PropertiesAllUsers : IStatusBoundObject {
        /// <summary>
        /// Partner id used by every overload that takes no partner. Rows stored under this id are
        /// the company-wide values, and only changes to the company name under this id refresh the
        /// device's company list.
        /// </summary>
        private const string DefaultPartnerId = "*";

        /// <summary>
        /// Holds values read on hot paths so that a repeated read skips the list lookup. A null
        /// field means "not read yet". Each field must also be nulled in Clear, or it would survive
        /// a reset and keep serving a stale value.
        /// </summary>
        private class FirstLevelCache {
            /// <summary>
            /// Filled only by the MandantBezeichnung getter. Update does not write this field, so a
            /// company name saved through Update is served from here only after the next reset or
            /// load clears it.
            /// </summary>
            public string MandantBezeichnung;
            public string Laenderkennzeichen;
            /// <summary>
            /// Filled by the Country getter from the MandantLand setting. A missing row caches 0,
            /// the default of GetInt16(int), so HasValue is true after the first read either way.
            /// </summary>
            public short? Country;
            public int? PivotPageSize;
            /// <summary>
            /// These three shorts and Liefertermin below are filled by their getters on the first
            /// read and overwritten by their property setters right after each Update call.
            /// </summary>
            public short? LagerwirtschaftReservierungen;
            public short? LagerwirtschaftAuslagerungsmethode;
            public short? VorgangsbearbeitungLiefertermin;
            public String VorgangsbearbeitungTextRabatt1;
            public String VorgangsbearbeitungTextRabatt2;
            public String VorgangsbearbeitungTextRabatt3;

            /// <summary>
            /// Called both from InternalReset and from InternalLoad. A field added to the class but
            /// not cleared here would outlive every reload.
            /// </summary>
            public void Clear() {
                // Nulling the nullable value fields makes HasValue false, which is the signal the
                // getters use to read the store again.
                MandantBezeichnung = null;
                Laenderkennzeichen = null;
                Country = null;
                PivotPageSize = null;
                LagerwirtschaftReservierungen = null;
                LagerwirtschaftAuslagerungsmethode = null;
                VorgangsbearbeitungLiefertermin = null;
                VorgangsbearbeitungTextRabatt1 = null;
                VorgangsbearbeitungTextRabatt2 = null;
                VorgangsbearbeitungTextRabatt3 = null;
            }
        }

        /// <summary>
        /// Supplies the Mandanten entity set for the bulk query, the single reads and row creation.
        /// OnPropertyUpdated also asks it to refresh its company list.
        /// </summary>
        private readonly MainDevice _device;
        /// <summary>
        /// Every query, single read and created row is scoped to this company id, so one instance
        /// only reads and writes rows of its own company.
        /// </summary>
        private readonly short _mandantId;

        /// <summary>
        /// Replaced by each InternalLoad, emptied in place by InternalReset and grown by GetItem
        /// when a single device read finds a row. It is null until the first load.
        /// </summary>
        private MandantenSet _mandantPropertyCache;
        /// <summary>
        /// Asked to process notifications at the start of every InternalLoad, and told about a
        /// changed existing row after a successful Update.
        /// </summary>
        private readonly PropertyManager _parent;
        /// <summary>
        /// False from construction and after every reset. Only the end of an InternalLoad whose
        /// query returned sets it to true.
        /// </summary>
        private Boolean _loaded;

        /// <summary>
        /// Keys from BuildCachedDefaultKey for settings that have no row. A key found here makes
        /// GetItem return null without querying the device again. Update removes the key before it
        /// creates the row, so a value written later is still found. The Boolean value is never
        /// read; only key presence counts.
        /// </summary>
        private readonly Dictionary<String, Boolean> _notExistingMandantenItems;
        /// <summary>
        /// One instance for the object's whole lifetime. Resets and loads empty it through Clear
        /// instead of replacing it.
        /// </summary>
        private readonly FirstLevelCache _firstLevelCache;

        /// <summary>
        /// The constructor runs no query. The first read, or an explicit call to Load, triggers the
        /// bulk query.
        /// </summary>
        public PropertiesAllUsers(MainDevice device, short mandantId, PropertyManager parent) {
            _device = device;
            _mandantId = mandantId;
            _parent = parent;
            // Starts empty. Keys enter it only when a GetValue call finds no row, and leave it
            // through Update, a reset or a load.
            _notExistingMandantenItems = new Dictionary<String, Boolean>();
            _firstLevelCache = new FirstLevelCache();
        }

        /// <summary>
        /// Only a status that includes the Data flag clears the caches. A call with any other flag
        /// keeps everything as it is.
        /// </summary>
        public void Reset(StatusBinding statusBinding) {
            // The masked test needs every bit of Data to be set in the argument. For example, Data
            // combined with another flag passes and resets. A value that carries only the other
            // flag gives a masked result unequal to Data, so nothing is cleared.
            if ((StatusBinding.Data & statusBinding) == StatusBinding.Data) {
                InternalReset();
            }
        }

        /// <summary>
        /// The list is loaded only when nothing is loaded yet; after a reset the next call loads it
        /// again.
        /// </summary>
        public void Load() {
            // Even when the list is already loaded, this call still makes the parent process
            // pending notifications, because InternalLoad does that before its _loaded check.
            InternalLoad();
        }

        /// <summary>
        /// Clears the loaded list in place and sets _loaded to false. The next read then calls
        /// InternalLoad, which fetches a new list. _mandantPropertyCache is null only before the
        /// first load, hence the null check.
        /// </summary>
        private void InternalReset() {
            if (_mandantPropertyCache != null) {
                // The next InternalLoad assigns a newly fetched list, so this emptied instance is
                // not read again by this class.
                _mandantPropertyCache.Clear();
            }

            // After a Data reset the stored rows may differ. A key left in this set would keep
            // answering with the default even if a row for it now exists.
            _notExistingMandantenItems.Clear();
            _firstLevelCache.Clear();
            // With _loaded false, the next GetItem, Update or Load runs the bulk query again.
            _loaded = false;
        }

        /// <summary>
        /// Runs on every read. Pending notifications are processed before the _loaded check, so a
        /// notification that resets this object takes effect in the same call and the read then
        /// reloads, instead of returning values from before the change.
        /// </summary>
        private void InternalLoad() {
            _parent.ProcessNotifications();

            if (_loaded) {
                return;
            }

            // Fetches this company's rows in one query. The second clause compares Cache with
            // "Unknown" using the "Unequal" comparison. Rows the query leaves out are still read
            // one at a time in GetItem and then added to the list.
            var parameters = new QueryParameterList();
            // Only the company is restricted. No partner, property or year clause is added, so the
            // rows of every partner id and year for this company come back in one list.
            parameters.AddClauseParameter("Mandant", _mandantId);
            parameters.AddClauseParameter("Cache", ClauseParameterComparisonType.Unknown, ClauseParameterComparisonType.Unequal);
            // The result replaces the previous list reference. Rows that single reads had added to
            // the old list are not carried over, so the next miss for such a row goes to the
            // device again.
            _mandantPropertyCache = _device.Entities.Mandanten.GetList(parameters);
            // The negative set and first-level cache are cleared again here because they may refer
            // to the list that has just been replaced.
            _notExistingMandantenItems.Clear();
            _firstLevelCache.Clear();
            // Set only after the query has returned. If GetList throws, _loaded stays false and
            // the next read tries the load again.
            _loaded = true;
        }

        /// <summary>
        /// Finds a setting row, in this order: negative set, then the loaded list, then a single
        /// read from the device. A row that only the single read finds is added to the list, so it
        /// is looked up only once. This method never adds to the negative set; the GetValue methods
        /// do that when the result is null.
        /// </summary>
        private MandantenItem GetItem(int property, short fiscalyear, string partnerId) {
            // Loading must come first. A load clears the missing-key set, so checking the set
            // before loading could return null from an entry that the load is about to discard.
            InternalLoad();

            // A setting already known to be missing returns null here without a device round trip.
            if (_notExistingMandantenItems.ContainsKey(BuildCachedDefaultKey(property, fiscalyear, partnerId))) {
                return null;
            }

            // The full key is passed: property, fiscal year, this company and the partner id. A
            // different partner id or year is a different row here.
            var result = _mandantPropertyCache.FindItem(property, fiscalyear, _mandantId, partnerId);
            if (result == null) {
                // Reached for rows the bulk query left out and for rows created after the load. If
                // this also finds nothing, GetItem returns null, and the calling GetValue records
                // the key so that this device call is not repeated for it.
                result = _device.Entities.Mandanten.GetItem(property, fiscalyear, _mandantId, partnerId);
                if (result != null) {
                    // Adding the row means the next read of this key is answered by FindItem
                    // without a device call, until the list is replaced or cleared.
                    _mandantPropertyCache.Add(result);
                }
            }

            return result;
        }

        /// <summary>
        /// Reads the company-wide row under DefaultPartnerId for the given year.
        /// </summary>
        private MandantenItem GetItem(int property, short fiscalyear) {
            return GetItem(property, fiscalyear, DefaultPartnerId);
        }

        private static string BuildCachedDefaultKey(int property, short fiscalyear, string partnerId) {
            return property.ToString(CultureInfo.InvariantCulture) + "/" + fiscalyear.ToString(CultureInfo.InvariantCulture) + "/" + partnerId;
        }

        /// <summary>
        /// Public read that converts the stored text by the row's TypValue. A missing row is
        /// remembered in the negative set and the caller's default is returned. A stored row whose
        /// value cannot be converted is handled by PropertyConverter with the same default.
        /// </summary>
        public Object GetValue(int property, short fiscalyear, String partnerId, Object defaultValue) {
            // GetItem returns null both for a key already in the missing-key set and after the
            // list and device lookups fail. Both cases end in the branch below.
            var result = GetItem(property, fiscalyear, partnerId);

            if (result == null) {
                // Checked before Add because Dictionary.Add throws on a key that is already there.
                if (!_notExistingMandantenItems.ContainsKey(BuildCachedDefaultKey(property, fiscalyear, partnerId))) {
                    _notExistingMandantenItems.Add(BuildCachedDefaultKey(property, fiscalyear, partnerId), true);
                }

                // The caller's default is handed back as it is. No converter runs on it.
                return defaultValue;
            }

            // TypValue is the row's stored type, so the conversion follows the type the row was
            // written with, not a type the caller names.
            return PropertyConverter.GetValue(result.TypValue, result.Wert, defaultValue);
        }

        /// <summary>
        /// Reads the company-wide row. An outside caller that passes a string third argument lands
        /// here with that string as the default value, because the raw-read overload taking a
        /// partner id is private.
        /// </summary>
        public Object GetValue(int property, short fiscalyear, Object defaultValue) {
            return GetValue(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Raw read that returns the stored text, or null when there is no row. The typed getters
        /// below pass this to PropertyConverter together with their default. A missing setting is
        /// marked the same way as in the public GetValue.
        /// </summary>
        private String GetValue(int property, short fiscalyear, String partnerId) {
            // Inside the class, GetValue(property, year, partnerId) with a string third argument
            // binds here and not to the public overload, because String is a more specific
            // parameter type than Object.
            var result = GetItem(property, fiscalyear, partnerId);

            if (result == null) {
                if (!_notExistingMandantenItems.ContainsKey(BuildCachedDefaultKey(property, fiscalyear, partnerId))) {
                    _notExistingMandantenItems.Add(BuildCachedDefaultKey(property, fiscalyear, partnerId), true);
                }

                // Returns null rather than String.Empty, so the typed getters get a different
                // input for a missing row than for a stored empty text.
                return null;
            }
            // The stored text comes back without TypValue being consulted. Each typed getter
            // therefore reads the text as its own target type, whatever type the row was written
            // with.
            return result.Wert;
        }

        /// <summary>
        /// The typed getters all follow one pattern. Overloads without a fiscal year use year 0,
        /// and overloads without a partner use DefaultPartnerId. Defaults are the empty string, 0,
        /// decimal.Zero, DateTimeHelper.NullDate or false, unless the caller gives one.
        /// </summary>
        public string GetString(int property, short fiscalyear, String partnerId, String defaultValue) {
            // The raw text, or null for a missing row, goes to PropertyConverter together with the
            // default. The negative caching happens inside the raw GetValue before this point.
            return PropertyConverter.GetString(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        /// <summary>
        /// The string here is the default value, not a partner id. To read a specific partner, use
        /// the four-argument overload or GetString(string, int).
        /// </summary>
        public string GetString(int property, short fiscalyear, String defaultValue) {
            return GetString(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Uses String.Empty as the default for the given year. The first-level cached string
        /// properties rely on getters like this one passing a non-null default.
        /// </summary>
        public string GetString(int property, short fiscalyear) {
            return GetString(property, fiscalyear, DefaultPartnerId, String.Empty);
        }

        /// <summary>
        /// Most read-only string properties below go through this overload: year 0, the default
        /// partner and an empty default.
        /// </summary>
        public string GetString(int property) {
            return GetString(property, 0, DefaultPartnerId, String.Empty);
        }

        /// <summary>
        /// The partner id comes first here so this overload does not clash with GetString(int,
        /// string), whose string is the default value.
        /// </summary>
        public string GetString(string partnerId, int property) {
            return GetString(property, 0, partnerId, String.Empty);
        }

        /// <summary>
        /// Called with a named defaultValue argument by several properties below. An int followed
        /// by a string always binds here, because GetString(string, int) takes its arguments in the
        /// opposite order.
        /// </summary>
        public string GetString(int property, string defaultValue) {
            return GetString(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Hands the raw text for the given key to PropertyConverter.GetInt16, which turns it into
        /// a short or falls back to the default.
        /// </summary>
        public short GetInt16(int property, short fiscalyear, String partnerId, short defaultValue) {
            return PropertyConverter.GetInt16(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public short GetInt16(int property, short fiscalyear, short defaultValue) {
            return GetInt16(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// GetSteuerart, GetBudgetkontrollePlan and the other per-year short readers come through
        /// here with 0 as default, passing jahr as the fiscal year.
        /// </summary>
        public short GetInt16(int property, short fiscalyear) {
            return GetInt16(property, fiscalyear, DefaultPartnerId, 0);
        }

        /// <summary>
        /// With the default of 0, a missing row and a stored 0 give the same result to callers of
        /// this overload.
        /// </summary>
        public short GetInt16(int property) {
            return GetInt16(property, 0, DefaultPartnerId, 0);
        }

        /// <summary>
        /// Same shape as the Int16 family, converted by PropertyConverter.GetInt32.
        /// </summary>
        public int GetInt32(int property, short fiscalyear, String partnerId, int defaultValue) {
            return PropertyConverter.GetInt32(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public int GetInt32(int property, short fiscalyear, int defaultValue) {
            return GetInt32(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Per-year int read with default 0. The year must be typed as short for this overload to
        /// be chosen over GetInt32(int, int).
        /// </summary>
        public int GetInt32(int property, short fiscalyear) {
            return GetInt32(property, fiscalyear, DefaultPartnerId, 0);
        }

        public int GetInt32(int property) {
            return GetInt32(property, 0, DefaultPartnerId, 0);
        }

        /// <summary>
        /// GetInt32(property, 5) binds here and not to the year overload, because the int literal
        /// exactly matches this int parameter. Example: GetInt32(p, 5) reads year 0 and returns 5
        /// when no row exists. GetPpsRueckmeldungenRuestzeiten and GetPivotPageSize use this form.
        /// </summary>
        public int GetInt32(int property, int defaultValue) {
            return GetInt32(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Float reads follow the same shape as the integer families and are converted by
        /// PropertyConverter.GetSingle.
        /// </summary>
        public float GetSingle(int property, short fiscalyear, String partnerId, float defaultValue) {
            return PropertyConverter.GetSingle(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public float GetSingle(int property, short fiscalyear, float defaultValue) {
            return GetSingle(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        public float GetSingle(int property, short fiscalyear) {
            return GetSingle(property, fiscalyear, DefaultPartnerId, 0);
        }

        public float GetSingle(int property) {
            return GetSingle(property, 0, DefaultPartnerId, 0);
        }

        public float GetSingle(int property, float defaultValue) {
            return GetSingle(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Double reads follow the same shape. ZinssatzInProzent and GetZinssatzInProzent are the
        /// callers in this class.
        /// </summary>
        public double GetDouble(int property, short fiscalyear, String partnerId, double defaultValue) {
            return PropertyConverter.GetDouble(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public double GetDouble(int property, short fiscalyear, double defaultValue) {
            return GetDouble(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        public double GetDouble(int property, short fiscalyear) {
            return GetDouble(property, fiscalyear, DefaultPartnerId, 0);
        }

        public double GetDouble(int property) {
            return GetDouble(property, 0, DefaultPartnerId, 0);
        }

        public double GetDouble(int property, double defaultValue) {
            return GetDouble(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Decimal reads follow the same shape. The overloads without a caller default pass
        /// decimal.Zero.
        /// </summary>
        public decimal GetDecimal(int property, short fiscalyear, String partnerId, decimal defaultValue) {
            return PropertyConverter.GetDecimal(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public decimal GetDecimal(int property, short fiscalyear, decimal defaultValue) {
            return GetDecimal(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        public decimal GetDecimal(int property, short fiscalyear) {
            return GetDecimal(property, fiscalyear, DefaultPartnerId, decimal.Zero);
        }

        public decimal GetDecimal(int property) {
            return GetDecimal(property, 0, DefaultPartnerId, decimal.Zero);
        }

        /// <summary>
        /// A decimal variable as the second argument can only reach this overload, because decimal
        /// has no implicit conversion to short. GetMahnmindestbetragInEUR relies on that.
        /// </summary>
        public decimal GetDecimal(int property, decimal defaultValue) {
            return GetDecimal(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Within this class only LagerwirtschaftLagerbewegungsprotokollLetzterDruck reads a
        /// DateTime, and it passes its own default through the (int, DateTime) overload.
        /// </summary>
        public DateTime GetDateTime(int property, short fiscalyear, String partnerId, DateTime defaultValue) {
            return PropertyConverter.GetDateTime(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public DateTime GetDateTime(int property, short fiscalyear, DateTime defaultValue) {
            return GetDateTime(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        public DateTime GetDateTime(int property, short fiscalyear) {
            return GetDateTime(property, fiscalyear, DefaultPartnerId, DateTimeHelper.NullDate);
        }

        public DateTime GetDateTime(int property) {
            return GetDateTime(property, 0, DefaultPartnerId, DateTimeHelper.NullDate);
        }

        public DateTime GetDateTime(int property, DateTime defaultValue) {
            return GetDateTime(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// The raw text goes to PropertyConverter.GetBoolean. The setters below write bool settings
        /// as -1/0, as 1/0 or as a bool handed straight to Update, so different settings reach the
        /// converter in different stored forms.
        /// </summary>
        public bool GetBoolean(int property, short fiscalyear, String partnerId, bool defaultValue) {
            return PropertyConverter.GetBoolean(GetValue(property, fiscalyear, partnerId), defaultValue);
        }

        public bool GetBoolean(int property, short fiscalyear, bool defaultValue) {
            return GetBoolean(property, fiscalyear, DefaultPartnerId, defaultValue);
        }

        public bool GetBoolean(int property, short fiscalyear) {
            return GetBoolean(property, fiscalyear, DefaultPartnerId, false);
        }

        public bool GetBoolean(int property) {
            return GetBoolean(property, 0, DefaultPartnerId, false);
        }

        /// <summary>
        /// GetBoolean(property, true) binds here with the literal as the default. A bool never
        /// converts to short, so there is no clash with the year overload.
        /// </summary>
        public bool GetBoolean(int property, bool defaultValue) {
            return GetBoolean(property, 0, DefaultPartnerId, defaultValue);
        }

        /// <summary>
        /// Writes one setting and returns whether the save succeeded. Description, Cache flag and
        /// attributes are set only on a new row. On an existing row only a non-empty description
        /// replaces the old one, while Typ and Wert are always overwritten.
        /// </summary>
        public bool Update(int property, short fiscalyear, String partnerId, Object newValue, MandantPropertyType valueType, String description, bool isCached, int attributes) {
            // The negative entry must be removed before GetItem, or GetItem would return null from
            // that entry and a second row would be created for a key that exists.
            if (_notExistingMandantenItems.ContainsKey(BuildCachedDefaultKey(property, fiscalyear, partnerId))) {
                _notExistingMandantenItems.Remove(BuildCachedDefaultKey(property, fiscalyear, partnerId));
            }

            // GetItem also runs InternalLoad, so an Update can be the call that triggers the first
            // bulk query.
            var result = GetItem(property, fiscalyear, partnerId);
            var isNew = result == null;

            // A new row takes the description, the Cache flag and the attributes from the
            // arguments, even when the description is null or empty.
            if (isNew) {
                // The row is created with the full key: property, year, this company and the given
                // partner id.
                result = _device.Entities.Mandanten.Create(property, fiscalyear, _mandantId, partnerId);
                result.Bezeichnung = description;
                // isCached goes into the row's Cache field, the same field name the load query's
                // second clause refers to. It is written only when the row is created.
                result.Cache = isCached;
                result.Attribs = attributes;
            } else if (!String.IsNullOrEmpty(description)) {
                result.Bezeichnung = description;
            }

            // Typ is overwritten on every update, so writing a setting with a different
            // MandantPropertyType changes how the public GetValue converts it from then on.
            result.Typ = (short)valueType;
            // Uses result.TypValue after Typ has just been set, so the new value is formatted for
            // the new type, not the stored one.
            result.Wert = PropertyConverter.ToString(result.TypValue, newValue);

            // Only IsSucceeded is read from the save result. Any other detail the result carries
            // is dropped here.
            if (result.TrySave().IsSucceeded) {
                // Only a change to an existing row sends a notification to the parent
                // PropertyManager. A newly created row sends none.
                if (!isNew) {
                    _parent.TriggerNotification();
                }

                // Runs only after a successful save. On failure nothing is notified, and the row
                // stays changed in memory: an existing row keeps the new Typ and Wert in the
                // loaded list.
                OnPropertyUpdated(result);
                // Returns true only after a successful save. The named property setters below
                // discard this result, so a caller that needs it has to call Update directly.
                return true;
            }

            // After a failed save of a new row, nothing is recorded here: the key does not go back
            // into the missing-key set, and this method does not add the row to the loaded list.
            return false;
        }

        /// <summary>
        /// Company-wide write under DefaultPartnerId. A company-name change made through this
        /// overload therefore meets the refresh condition in OnPropertyUpdated.
        /// </summary>
        public bool Update(int property, short fiscalyear, Object newValue, MandantPropertyType valueType, String description, bool isCached, int attributes) {
            return Update(property, fiscalyear, DefaultPartnerId, newValue, valueType, description, isCached, attributes);
        }

        /// <summary>
        /// Changing the company name under the default partner makes the device refresh its company
        /// list. Other partners or properties leave that list as it is.
        /// </summary>
        private void OnPropertyUpdated(MandantenItem item) {
            // Both checks look at the saved row's own Eigenschaft and PartnerId, so the condition
            // works the same for new and existing rows. The partner id is compared with string
            // equality.
            if (item.Eigenschaft == (int)PropertyIds.MandantBezeichnung
                && item.PartnerId == DefaultPartnerId) {
                    _device.UpdateMandators();
            }
        }

        /// <summary>
        /// First-level cached. GetString returns String.Empty, not null, when the setting is
        /// missing, so the cached value stays non-null and the store is read only once until the
        /// next reset.
        /// </summary>
        public string MandantBezeichnung => _firstLevelCache.MandantBezeichnung ?? (_firstLevelCache.MandantBezeichnung = GetString((int)PropertyIds.MandantBezeichnung));

        /// <summary>
        /// Read once, then served from the first-level cache until Clear.
        /// </summary>
        public short Country {
            get {
                // Tests HasValue instead of comparing with 0, so a stored or defaulted 0 is cached
                // as well and is not read again.
                if(!_firstLevelCache.Country.HasValue) {
                    _firstLevelCache.Country = GetInt16((int)PropertyIds.MandantLand);
                }

                return _firstLevelCache.Country.Value;
            }
        }

        /// <summary>
        /// Uses the same key pattern as above: year 0 and the default partner.
        /// </summary>
        public short Zession => GetInt16((int)PropertyIds.Zession);

        /// <summary>
        /// Written as a Vnt row with isCached false and read back as text through GetString. The
        /// stored type does not affect this getter.
        /// </summary>
        public string SteuernummerMandant {
            get => GetString((int)PropertyIds.MandantSteuernummer);
            set => Update((int)PropertyIds.MandantSteuernummer, 0, value, MandantPropertyType.Vnt, "Steuernummer", false, 0);
        }

        /// <summary>
        /// The setter writes an Int row and the getter reads through GetInt32, so both sides use
        /// int.
        /// </summary>
        public int BundeslandFinanzamtNummer {
            get => GetInt32((int)PropertyIds.BundeslandFinanzamtNummer);
            set => Update((int)PropertyIds.BundeslandFinanzamtNummer, 0, value, MandantPropertyType.Int, "Bundesland & Finanzamtnummer", true, 0);
        }

        public string MandantUmsatzsteuerId => GetString((int)PropertyIds.MandantUmsatzsteuerId);

        public short Bundesland => GetInt16((int)PropertyIds.MandantBundesland);

        /// <summary>
        /// Read-only here: no member of this class writes either of these two ids.
        /// </summary>
        public string DatenaustauschserverBenutzername => GetString((int)PropertyIds.DatenkonvertierungTransferPropertyUserSec);

        public string DatenaustauschserverKennwort => GetString((int)PropertyIds.DatenkonvertierungTransferPropertyPasswordSec);

        /// <summary>
        /// AnzahlPeriodenOperativ and AnzahlPeriodenTotal use two different ids, AnzahlPerioden and
        /// MandantAnzahlBuchungsperioden. Both write Short rows flagged as cached.
        /// </summary>
        public short AnzahlPeriodenOperativ {
            get => GetInt16((int)PropertyIds.AnzahlPerioden);
            set => Update((int)PropertyIds.AnzahlPerioden, 0, value, MandantPropertyType.Short, "Anzahl Buchungsperioden operativ", true, 0);
        }

        public short AnzahlPeriodenTotal {
            get => GetInt16((int)PropertyIds.MandantAnzahlBuchungsperioden);
            set => Update((int)PropertyIds.MandantAnzahlBuchungsperioden, 0, value, MandantPropertyType.Short, "Anzahl Buchungsperioden gesamt", true, 0);
        }

        public int AktuellePeriode => GetInt32((int)PropertyIds.MandantAktuellePeriode);

        public short ZusaetzlichePlanungsjahre => GetInt16((int)PropertyIds.MandantZusaetzlicheplanungsjahre);

        /// <summary>
        /// The year is the setting's content. The row itself is stored under fiscal year 0, like
        /// every other property without a year argument.
        /// </summary>
        public short JahrEuroumstellung {
            get => GetInt16((int)PropertyIds.MandantEuroumstellung);
            set => Update((int)PropertyIds.MandantEuroumstellung, 0, value, MandantPropertyType.Short, "Euroumstellung", true, 0);
        }

        public string EigenwaehrungWkz => GetString((int)PropertyIds.MandantEigenwaehrung);

        /// <summary>
        /// Tax type is stored per fiscal year. Year 0 is treated as its own separate key, not as a
        /// fallback for other years.
        /// </summary>
        public short GetSteuerart(short jahr) => GetInt16((int)PropertyIds.MandantSteuerart, jahr);

        /// <summary>
        /// Paired with GetSteuerart. Both pass jahr as the fiscal year, so a value written for one
        /// year is read back only with that same year.
        /// </summary>
        public void SetSteuerart(short jahr, short value) => Update((int)PropertyIds.MandantSteuerart, jahr, value, MandantPropertyType.Short, "Steuerart", true, 0);

        /// <summary>
        /// Cached like MandantBezeichnung. Not settable here, so only a reset refreshes it.
        /// </summary>
        public string Laenderkennzeichen => _firstLevelCache.Laenderkennzeichen ?? (_firstLevelCache.Laenderkennzeichen = GetString((int)PropertyIds.MandantLaenderkennzeichen));

        public string Sprache => GetString((int)PropertyIds.MandantSprache);

        public short Stammdaten {
            get => GetInt16((int)PropertyIds.MandantStammdaten);
            set => Update((int)PropertyIds.MandantStammdaten, 0, value, MandantPropertyType.Short, "Stammdaten", true, 0);
        }

        public string FormatierungLieferant => GetString((int)PropertyIds.EingabemaskenformatierungLieferant);

        public bool UseRuntimeDialogCaching {
            // A missing row reads as true, so dialog caching counts as on until a false value has
            // been stored.
            get => GetBoolean((int)PropertyIds.MandantRuntimeFormsCache, true);
            // Booleans written through a short are stored as -1 for true and 0 for false.
            // GetBoolean is expected to read -1 as true. Passing a bool directly, as some setters
            // below do, is stored in whatever format PropertyConverter produces for Short.
            set => Update((int)PropertyIds.MandantRuntimeFormsCache, 0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Dialoge im Speicher halten", true, 0);
        }

        /// <summary>
        /// Written with isCached false, unlike the dialog-caching flag. The getter's default is
        /// false.
        /// </summary>
        public bool SepaPrenotificationDrucken {
            get => GetBoolean((int)PropertyIds.DirectDebitPrenotificationDocument);
            set => Update((int)PropertyIds.DirectDebitPrenotificationDocument, 0, (short)(value ? -1 : 0), MandantPropertyType.Short, "SEPA-Vorabankündigung drucken", false, 0);
        }

        /// <summary>
        /// Stored with type FormatString but read as plain text, since GetString does not look at
        /// the row's type.
        /// </summary>
        public string SepaPrenotificationBelegarten {
            get => GetString((int)PropertyIds.DirectDebitPrenotificationDocumentTypeIds);
            set => Update((int)PropertyIds.DirectDebitPrenotificationDocumentTypeIds, 0, value, MandantPropertyType.FormatString, "SEPA-Vorabankündigung Belegarten", true, 0);
        }

        /// <summary>
        /// The settings from here through WebshopServiceWeltPasswort are all Vnt text rows written
        /// with isCached false and read with an empty default.
        /// </summary>
        public string WebshopWebserviceURL {
            get => GetString((int)PropertyIds.WebshopWebserviceURL);
            set => Update((int)PropertyIds.WebshopWebserviceURL, 0, value, MandantPropertyType.Vnt, "Webshop Webservice-URL", false, 0);
        }

        public string WebshopWebserviceBenutzer {
            get => GetString((int)PropertyIds.WebshopWebserviceUser);
            set => Update((int)PropertyIds.WebshopWebserviceUser, 0, value, MandantPropertyType.Vnt, "Webshop User", false, 0);
        }

        public string WebshopWebservicePasswort {
            get => GetString((int)PropertyIds.WebshopWebservicePassword);
            set => Update((int)PropertyIds.WebshopWebservicePassword, 0, value, MandantPropertyType.Vnt, "Webshop Passwort", false, 0);
        }

        public string WebshopAlias {
            get => GetString((int)PropertyIds.WebshopAlias);
            set => Update((int)PropertyIds.WebshopAlias, 0, value, MandantPropertyType.Vnt, "Webshop Alias", false, 0);
        }

        public string WebshopTyp {
            get => GetString((int)PropertyIds.WebshopType);
            set => Update((int)PropertyIds.WebshopType, 0, value, MandantPropertyType.Vnt, "Webshop Typ", false, 0);
        }

        public string WebshopDomain {
            get => GetString((int)PropertyIds.WebshopDomain);
            set => Update((int)PropertyIds.WebshopDomain, 0, value, MandantPropertyType.Vnt, "Webshop Domain", false, 0);
        }

        public string WebshopStorefrontURL {
            get => GetString((int)PropertyIds.WebshopStorefrontURL);
            set => Update((int)PropertyIds.WebshopStorefrontURL, 0, value, MandantPropertyType.Vnt, "Webshop Storefront-URL", false, 0);
        }

        public string WebshopBackofficeURL {
            get => GetString((int)PropertyIds.WebshopBackofficeURL);
            set => Update((int)PropertyIds.WebshopBackofficeURL, 0, value, MandantPropertyType.Vnt, "Webshop Backoffice-URL", false, 0);
        }

        public string WebshopServiceWeltBenutzer {
            get => GetString((int)PropertyIds.WebshopServiceWeltUser);
            set => Update((int)PropertyIds.WebshopServiceWeltUser, 0, value, MandantPropertyType.Vnt, "Webshop ServiceWelt-User", false, 0);
        }

        public string WebshopServiceWeltPasswort {
            get => GetString((int)PropertyIds.WebshopServiceWeltPassword);
            set => Update((int)PropertyIds.WebshopServiceWeltPassword, 0, value, MandantPropertyType.Vnt, "Webshop ServiceWelt-Passwort", false, 0);
        }

        /// <summary>
        /// Stored as a Short row. A missing row reads as 0 through GetInt16(int).
        /// </summary>
        public short CloudStorageService {
            get => GetInt16((int)PropertyIds.CloudStorageService);
            set => Update((int)PropertyIds.CloudStorageService, 0, value, MandantPropertyType.Short, "CloudStorageService", false, 0);
        }

        public string CloudStorageServiceToken {
            // The token is split across two settings. Reading joins both; if the second part is
            // missing, only the first part comes back.
            get => GetString((int)PropertyIds.CloudStorageServiceToken) + GetString((int)PropertyIds.CloudStorageServiceToken2);
            set {
                // Values over 255 characters are split at 255. Example: a 300-character token
                // stores characters 0–254 in the first setting and 255–299 in the second. A value
                // that would need a third part is still stored whole in the second setting. A null
                // value throws here on .Length.
                if (value.Length > 255) {
                    // Substring(0, 255) takes exactly 255 characters and Substring(255) takes the
                    // rest. Both Update calls run even if the first save fails, because their
                    // results are ignored.
                    Update((int)PropertyIds.CloudStorageServiceToken, 0, value.Substring(0, 255), MandantPropertyType.Vnt, "CloudStorageServiceToken1", false, 0);
                    Update((int)PropertyIds.CloudStorageServiceToken2, 0, value.Substring(255), MandantPropertyType.Vnt, "CloudStorageServiceToken2", false, 0);
                } else {
                    // A token of exactly 255 characters lands here, not in the split branch,
                    // because the test is strictly greater than 255.
                    Update((int)PropertyIds.CloudStorageServiceToken, 0, value, MandantPropertyType.Vnt, "CloudStorageServiceToken1", false, 0);
                    // The second part is emptied so that a shorter token does not get the tail of
                    // an earlier long one appended when read.
                    Update((int)PropertyIds.CloudStorageServiceToken2, 0, String.Empty, MandantPropertyType.Vnt, "CloudStorageServiceToken2", false, 0);
                }
            }
        }

        public string CloudStorageTransactionToken {
            get => GetString((int)PropertyIds.CloudStorageTransactionToken);
            set => Update((int)PropertyIds.CloudStorageTransactionToken, 0, value, MandantPropertyType.Vnt, "CloudStorageTransactionToken", false, 0);
        }

        public short WebshopInstallationsumgebung {
            get => GetInt16((int)PropertyIds.WebshopInstallationsumgebung);
            set => Update((int)PropertyIds.WebshopInstallationsumgebung, 0, value, MandantPropertyType.Short, "Webshop Installationsumgebung", false, 0);
        }

        /// <summary>
        /// The boolean properties from here through WareneinsatzkontenAutomatischAnlegen are
        /// read-only and use GetBoolean(int), so a missing row reads as false.
        /// </summary>
        public bool VerursachungsprinzipSkonto => GetBoolean((int)PropertyIds.Verursachungsprinzip_Lastschriftskonto);

        public bool VerursachungsprinzipKosten => GetBoolean((int)PropertyIds.Verursachungsprinzip_Lastschriftkosten);

        public bool ErloeskontenAutomatischAnlegen => GetBoolean((int)PropertyIds.aut_Erloesskonto_anlegen);

        public bool EinkaufskontenAutomatischAnlegen => GetBoolean((int)PropertyIds.aut_Einkaufskonto_anlegen);

        public bool WareneinsatzAutomatischBuchen => GetBoolean((int)PropertyIds.aut_WEB_Journalbuchung);

        public bool KleinstbetraegeAutomatischAusziffern => GetBoolean((int)PropertyIds.aut_Ausziffern_Kleinbetraege);

        public bool WarenbestandskontenAutomatischAnlegen => GetBoolean((int)PropertyIds.aut_Sachkonto_Lagerbestand_anlegen);

        public bool WareneinsatzkontenAutomatischAnlegen => GetBoolean((int)PropertyIds.aut_Sachkonto_Wareneinsatz_anlegen);

        /// <summary>
        /// When no row exists the admin user name is returned instead of the empty string.
        /// </summary>
        public string BenutzernameBuchungenWarenwirtschaft => GetString((int)PropertyIds.WawiBenutzernameBuchungenWaren, defaultValue: CommonConstants.AdminUser);

        /// <summary>
        /// Each text from here through BuchungstextStornoWareneinsatz passes its own literal as the
        /// default instead of String.Empty, through GetString(int, string).
        /// </summary>
        public string BuchungstextRechnung => GetString((int)PropertyIds.WawiBuchungstextRechnung, defaultValue: "Rechnung");

        public string BuchungstextStorno => GetString((int)PropertyIds.WawiBuchungstextStorno, defaultValue: "Stornorechnung");

        public string BuchungstextGutschrift => GetString((int)PropertyIds.WawiBuchungstextGutschrift, defaultValue: "Gutschrift");

        public string BuchungstextWareneinsatz => GetString((int)PropertyIds.WawiBuchungstextWareneinsatz, defaultValue: "Wareneinsatz");

        public string BuchungstextStornoWareneinsatz => GetString((int)PropertyIds.WawiBuchungstextStornoWareneinsatz, defaultValue: "Storno Wareneinsatz");

        public string KennzeichenFuerEuroKonvertierteOPs => GetString((int)PropertyIds.BuchhaltungMarkierungKonvertierteOps);

        public short ZusatzinformationMahnschreiben => GetInt16((int)PropertyIds.BuchhaltungDruckenZusatzinformationMahnschreiben);

        public short ZusatzinformationSaldenbestaetigung => GetInt16((int)PropertyIds.BuchhaltungDruckenZusatzinformationSaldenbestaetigung);

        public bool BudgetKontrolleRechnungswesen => GetBoolean((int)PropertyIds.BuchhaltungBudgetkontrolleRechnungswesen);

        public bool BudgetKontrolleWarenwirtschaft => GetBoolean((int)PropertyIds.BuchhaltungBudgetkontrolleWarenwirtschaft);

        public short BudgetkontrolleKostenstellen => GetInt16((int)PropertyIds.BuchhaltungBudgetkontrolleKostenstellen);

        public short BudgetkontrolleKostentraeger => GetInt16((int)PropertyIds.BuchhaltungBudgetkontrolleKostentraeger);

        public bool BudgetkontrollePeriodengenau => GetBoolean((int)PropertyIds.BuchhaltungBudgetkontrollePeriodengenau);

        public bool BudgetkontrolleProGeschaeftsjahr => GetBoolean((int)PropertyIds.BuchhaltungBudgetkontrolleProGeschaeftsjahr);

        /// <summary>
        /// Per-year read through GetInt16(int, short): jahr is the fiscal year and 0 the default.
        /// </summary>
        public short GetBudgetkontrollePlan(short jahr) => GetInt16((int)PropertyIds.BuchhaltungBudgetkontrollePlan, jahr);

        public bool BudgetkontrolleOffeneBestellungenBeachten => GetBoolean((int)PropertyIds.BuchhaltungBudgetkontrolleOffeneBestellungenBeachten);

        public short ElsterTeilnahme => GetInt16((int)PropertyIds.BuchhaltungElsterTeilnahme);

        public string FinanzamtMandant => GetString((int)PropertyIds.MandantFinanzamt);

        public string FinanzamtSteuerberater => GetString((int)PropertyIds.MandantFinanzamtSteuerberater);

        public string SteuernummerSteuerberater => GetString((int)PropertyIds.BuchhaltungSteuernummerSteuerberater);

        /// <summary>
        /// A method, so that the caller can choose the default. It reads year 0 under the default
        /// partner.
        /// </summary>
        public string ZahlungsverkehrOPParameter(String defaultValue) => GetString((int)PropertyIds.ZahlungsverkehrParameterOpAuswahl, defaultValue);

        public bool ZahlungsverkehrVorschlagBenutzerBezogen => GetBoolean((int)PropertyIds.ZahlungsverkehrVorschlagBenutzerBezogen);

        /// <summary>
        /// The property reads with an empty default. GetGirostarPersistenteEigenschaften below
        /// reads the same row with the caller's default.
        /// </summary>
        public string GirostarPersistenteEigenschaften {
            get => GetString((int)PropertyIds.GirostarPersistenteEigenschaften);
            set => Update((int)PropertyIds.GirostarPersistenteEigenschaften, 0, value, MandantPropertyType.Vnt, "Girostar persistente Eigenschaften", false, 0);
        }

        public string GetGirostarPersistenteEigenschaften(String defaultValue) => GetString((int)PropertyIds.GirostarPersistenteEigenschaften, defaultValue);

        /// <summary>
        /// Each Girostar text setting from here on comes as a pair: a property with String.Empty as
        /// default and a Get method that takes the default. Both read year 0 under the default
        /// partner, and of these only the persistent-properties setting has a setter.
        /// </summary>
        public string GirostarAuszugnummern => GetString((int)PropertyIds.GirostarAuszugnummern);

        public string GetGirostarAuszugnummern(String defaultValue) => GetString((int)PropertyIds.GirostarAuszugnummern, defaultValue);

        public string GirostarBuchungsMemoKonfiguration => GetString((int)PropertyIds.GirostarBuchungsMemoKonfiguration);

        public string GetGirostarBuchungsMemoKonfiguration(String defaultValue) => GetString((int)PropertyIds.GirostarBuchungsMemoKonfiguration, defaultValue);

        public string GirostarTrennzeichen => GetString((int)PropertyIds.GirostarTrennzeichen);

        public string GetGirostarTrennzeichen(String defaultValue) => GetString((int)PropertyIds.GirostarTrennzeichen, defaultValue);

        public string GirostarRemoveChars => GetString((int)PropertyIds.GirostarZeichenEntfernen);

        public string GetGirostarRemoveChars(String defaultValue) => GetString((int)PropertyIds.GirostarZeichenEntfernen, defaultValue);

        /// <summary>
        /// The default of false is passed explicitly, so this reads the same as the one-argument
        /// overload.
        /// </summary>
        public bool GirostarAutomatischBankkontenAnlegen => GetBoolean((int)PropertyIds.GirostarAutBankkontenAnlegen, false);

        public string GirostarBuchungstext => GetString((int)PropertyIds.GirostarBuchungstext);

        public string GetGirostarBuchungstext(String defaultValue) => GetString((int)PropertyIds.GirostarBuchungstext, defaultValue);

        public bool GirostarZahlungsEingaengeMitOPRestbetragBuchungZulassen => GetBoolean((int)PropertyIds.GirostarZahlungsEingaengeMitOPRestbetragBuchungZulassen);

        /// <summary>
        /// The argument is a bool, so GetBoolean(int, bool) is chosen: year 0, and the argument is
        /// the default.
        /// </summary>
        public bool GetGirostarZahlungsEingaengeMitOPRestbetragBuchungZulassen(bool defaultValue) => GetBoolean((int)PropertyIds.GirostarZahlungsEingaengeMitOPRestbetragBuchungZulassen, defaultValue);

        /// <summary>
        /// Defaults to true when no row exists, so a missing setting counts as switched on.
        /// </summary>
        public bool VerursachungsprinzipAnlagen => GetBoolean((int)PropertyIds.AnlagenVerursachungsprinzip, true);

        /// <summary>
        /// Stored per fiscal year, written as 1/0, not -1/0.
        /// </summary>
        public bool GetAfAWertberichtigungskontenVerwenden(short jahr) => GetBoolean((int)PropertyIds.AnlagenAfAWertberichtigungkontenVerwenden, jahr);

        /// <summary>
        /// Writes the row under jahr. The internal modifier keeps this setter out of reach of other
        /// assemblies, while the getter above is public.
        /// </summary>
        internal void SetAfAWertberichtigungskontenVerwenden(short jahr, bool value) {
            Update((int)PropertyIds.AnlagenAfAWertberichtigungkontenVerwenden, jahr, value ? (short)1 : (short)0, MandantPropertyType.Short, "Anlagensammel-/Wertberichtigungskonten", true, 0);
        }

        public short NebenAnbuBuchungskreis => GetInt16((int)PropertyIds.NebAnbuBuchungskreis);

        public int NebenAnbuStartJahr => GetInt32((int)PropertyIds.NebAnbuStartJahr);

        public short UebergabeAnKoreKalkulatorischeAfa {
            get => GetInt16((int)PropertyIds.AnlagenKorKalkulatorischeAfaAn);
            set => Update((int)PropertyIds.AnlagenKorKalkulatorischeAfaAn, 0, value, MandantPropertyType.Short, "Übergabe an Kostenrechnung", true, 0);
        }

        /// <summary>
        /// Same setting as the property above, but with a caller-chosen default for a missing row.
        /// </summary>
        public short GetUebergabeAnKoreKalkulatorischeAfa(short defaultValue) => GetInt16((int)PropertyIds.AnlagenKorKalkulatorischeAfaAn, 0, defaultValue);

        /// <summary>
        /// The Formatierung setters from here through FormatierungRessource write FormatString rows
        /// flagged as cached. The getters return the stored text unchanged.
        /// </summary>
        public string FormatierungVertreter {
            get =>GetString((int)PropertyIds.EingabemaskenformatierungVertreter);
            set =>Update((int)PropertyIds.EingabemaskenformatierungVertreter, 0, value, MandantPropertyType.FormatString, "Formatierung Vertreter", true, 0);
        }

        public string FormatierungArtikel {
            get =>GetString((int)PropertyIds.EingabemaskenformatierungArtikel);
            set =>Update((int)PropertyIds.EingabemaskenformatierungArtikel, 0, value, MandantPropertyType.FormatString, "Formatierung Artikel", true, 0);
        }

        public string FormatierungProjekt {
            get =>GetString((int)PropertyIds.EingabemaskenformatierungProjekt);
            set =>Update((int)PropertyIds.EingabemaskenformatierungProjekt, 0, value, MandantPropertyType.FormatString, "Formatierung Projekt", true, 0);
        }

        public string FormatierungMitarbeiter {
            get =>GetString((int)PropertyIds.EingabemaskenformatierungMitarbeiter);
            set =>Update((int)PropertyIds.EingabemaskenformatierungMitarbeiter, 0, value, MandantPropertyType.FormatString, "Formatierung Mitarbeiter", true, 0);
        }

        public string FormatierungRessource {
            get =>GetString((int)PropertyIds.EingabemaskenformatierungProduktionsressource);
            set =>Update((int)PropertyIds.EingabemaskenformatierungProduktionsressource, 0, value, MandantPropertyType.FormatString, "Formatierung Ressource", true, 0);
        }

        /// <summary>
        /// The row is stored with type Int and read back through GetInt32 with default 0. The unit
        /// appears only in the description text.
        /// </summary>
        public int OptimierungPauseStapel {
            get => GetInt32((int)PropertyIds.OptimierungPauseStapel);
            set => Update((int)PropertyIds.OptimierungPauseStapel, 0, value, MandantPropertyType.Int, "Pause für Stapelverarbeitung (ms)", true, 0);
        }

        /// <summary>
        /// First-level cached. The setter writes the cache whether or not Update succeeded, so
        /// after a failed save this returns the value that was passed in, until the next reset.
        /// </summary>
        public short VorgangsbearbeitungLiefertermin {
            get {
                if(!_firstLevelCache.VorgangsbearbeitungLiefertermin.HasValue) {
                    _firstLevelCache.VorgangsbearbeitungLiefertermin = GetInt16((int)PropertyIds.VorgangsbearbeitungLiefertermin);
                }

                return _firstLevelCache.VorgangsbearbeitungLiefertermin.Value;
            }
            set {
                Update((int)PropertyIds.VorgangsbearbeitungLiefertermin, 0, value, MandantPropertyType.Short, "Ausweis des Liefertermins", true, 0);
                // Assigned after Update returns. If Update throws, this assignment is skipped and
                // the old cached value stays.
                _firstLevelCache.VorgangsbearbeitungLiefertermin = value;
            }
        }

        public short VorgangsbearbeitungZiffernBeleg {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungZiffernBeleg);
            set => Update((int)PropertyIds.VorgangsbearbeitungZiffernBeleg, 0, value, MandantPropertyType.Short, "Anzahl Ziffern Belegnummer", true, 0);
        }

        public short VorgangsbearbeitungZiffernVorgang {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungZiffernVorgang);
            set => Update((int)PropertyIds.VorgangsbearbeitungZiffernVorgang, 0, value, MandantPropertyType.Short, "Anzahl Ziffern Vorgangsnummer", true, 0);
        }

        public string VorgangsbearbeitungTextGruppentitel {
            get => GetString((int)PropertyIds.VorgangsbearbeitungTextGruppentitel);
            set => Update((int)PropertyIds.VorgangsbearbeitungTextGruppentitel, 0, value, MandantPropertyType.Vnt, "Standardtext Gruppentitel", true, 0);
        }

        public string VorgangsbearbeitungTextZwischensumme {
            get => GetString((int)PropertyIds.VorgangsbearbeitungTextZwischensumme);
            set => Update((int)PropertyIds.VorgangsbearbeitungTextZwischensumme,0, value, MandantPropertyType.Vnt, "Standardtext Zwischensumme", true, 0);
        }

        /// <summary>
        /// Cached like MandantBezeichnung. Setting null clears the cache field, so the next read
        /// goes back to the store.
        /// </summary>
        public string VorgangsbearbeitungTextRabatt1 {
            // The ?? assignment stores whatever GetString returns. After a reset, the first read
            // fills the field with the stored text or with String.Empty.
            get => _firstLevelCache.VorgangsbearbeitungTextRabatt1 ?? (_firstLevelCache.VorgangsbearbeitungTextRabatt1 = GetString((int)PropertyIds.VorgangsbearbeitungTextRabatt1));
            set {
                Update((int)PropertyIds.VorgangsbearbeitungTextRabatt1, 0, value, MandantPropertyType.Vnt, "Standardtext Belegrabatt 1", true, 0);
                // The cache receives the caller's value as given, not the text that
                // PropertyConverter.ToString stored. If the two differ, reads return the passed
                // value until the next reset.
                _firstLevelCache.VorgangsbearbeitungTextRabatt1 = value;
            }
        }

        public string VorgangsbearbeitungTextRabatt2 {
            get => _firstLevelCache.VorgangsbearbeitungTextRabatt2 ?? (_firstLevelCache.VorgangsbearbeitungTextRabatt2 = GetString((int)PropertyIds.VorgangsbearbeitungTextRabatt2));
            set {
                Update((int)PropertyIds.VorgangsbearbeitungTextRabatt2, 0, value, MandantPropertyType.Vnt, "Standardtext Belegrabatt 2", true, 0);
                _firstLevelCache.VorgangsbearbeitungTextRabatt2 = value;
            }
        }

        public string VorgangsbearbeitungTextRabatt3 {
            get => _firstLevelCache.VorgangsbearbeitungTextRabatt3 ?? (_firstLevelCache.VorgangsbearbeitungTextRabatt3 = GetString((int)PropertyIds.VorgangsbearbeitungTextRabatt3));
            set {
                Update((int)PropertyIds.VorgangsbearbeitungTextRabatt3, 0, value, MandantPropertyType.Vnt, "Standardtext Belegrabatt 3", true, 0);
                _firstLevelCache.VorgangsbearbeitungTextRabatt3 = value;
            }
        }

        public short VorgangsbearbeitungMemoBeiBeleganlage {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungMemoBeiBeleganlage);
            set => Update((int)PropertyIds.VorgangsbearbeitungMemoBeiBeleganlage, 0, value, MandantPropertyType.Short, "Memo bei Beleganlage", true, 0);
        }

        public short VorgangsbearbeitungKopfFusstexte {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungKopfFusstexte);
            set => Update((int)PropertyIds.VorgangsbearbeitungKopfFusstexte,0, value, MandantPropertyType.Short, "Vorschlag für Kopf- und Fußtext", true, 0);
        }

        public short VorgangsbearbeitungVariantenerfassung {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungVariantenerfassung);
            set => Update((int)PropertyIds.VorgangsbearbeitungVariantenerfassung, 0, value, MandantPropertyType.Short, "Variantenerfassung", true, 0);
        }

        public string AuftragsbearbeitungInteressent {
            get => GetString((int)PropertyIds.AuftragsbearbeitungInteressent);
            set => Update((int)PropertyIds.AuftragsbearbeitungInteressent, 0, value, MandantPropertyType.Vnt, "Vorlage für neue Kunden", true, 0);
        }

        public string AuftragsbearbeitungPresetKundenanlage {
            get => GetString((int)PropertyIds.AuftragsbearbeitungPresetKundenanlage);
            set => Update((int)PropertyIds.AuftragsbearbeitungPresetKundenanlage,0, value, MandantPropertyType.Vnt, "Preset für automatische Kundenanlage", true, 0);
        }

        public short AuftragsbearbeitungErfuellungVorgaenge {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungErfuellungVorgaenge);
            set => Update((int)PropertyIds.AuftragsbearbeitungErfuellungVorgaenge,0, value, MandantPropertyType.Short, "Erfüllung von Vorgängen", true, 0);
        }

        public short AuftragsbearbeitungStuecklistendruck {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungStuecklistendruck);
            set => Update((int)PropertyIds.AuftragsbearbeitungStuecklistendruck, 0, value, MandantPropertyType.Short, "Stücklisten andrucken", false, 0);
        }

        public short AuftragsbearbeitungVariantendruck {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungVariantendruck);
            set => Update((int)PropertyIds.AuftragsbearbeitungVariantendruck, 0, value, MandantPropertyType.Short, "Vorschlag Einzeldruck Variante", false, 0);
        }

        public short AuftragsbearbeitungRoherloesermittlung {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungRoherloesermittlung);
            set => Update((int)PropertyIds.AuftragsbearbeitungRoherloesermittlung, 0, value, MandantPropertyType.Short, "Roherlösberechnung", true, 0);
        }

        public short AuftragsbearbeitungAbfrageNachweise {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungAbfrageNachweise);
            set => Update((int)PropertyIds.AuftragsbearbeitungAbfrageNachweise, 0, value, MandantPropertyType.Short, "Meldung SerienNr und Chargen", true, 0);
        }

        public short AuftragsbearbeitungTrennzeichen {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungTrennzeichen);
            set => Update((int)PropertyIds.AuftragsbearbeitungTrennzeichen, 0, value, MandantPropertyType.Short, "Trennung Belegjahr und Belegnummer", true, 0);
        }

        public bool AuftragsbearbeitungAusweisRabattmatrix {
            // The getter reads with false as default; the setter writes -1/0.
            get => GetAuftragsbearbeitungAusweisRabattmatrix(false);
            set => Update((int)PropertyIds.AuftragsbearbeitungRabattMatrix, 0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Ausweis von Rabatten aus Rabattmatrix", false, 0);
        }

        /// <summary>
        /// Reads year 0 with the caller's default through GetBoolean(int, bool). The property above
        /// passes false.
        /// </summary>
        public bool GetAuftragsbearbeitungAusweisRabattmatrix(bool defaultValue) => GetBoolean((int)PropertyIds.AuftragsbearbeitungRabattMatrix, defaultValue);

        public short AuftragsbearbeitungSequentielleSpeicherung {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungSequentielleSpeicherung);
            set => Update((int)PropertyIds.AuftragsbearbeitungSequentielleSpeicherung, 0, value, MandantPropertyType.Short, "sequentielle Speicherung von Belegen", true, 0);
        }

        public short AuftragsbearbeitungUebernahmeLieferdatum {
            get => GetInt16((int)PropertyIds.AuftragsbearbeitungUebernahmeLieferdatum);
            set => Update((int)PropertyIds.AuftragsbearbeitungUebernahmeLieferdatum, 0, value, MandantPropertyType.Short, "LS-Belegdatum als Lieferdatum", true, 0);
        }

        public short BestellwesenErfuellungEKVorgang {
            get => GetInt16((int)PropertyIds.BestellwesenErfuellungEKVorgang);
            set => Update((int)PropertyIds.BestellwesenErfuellungEKVorgang, 0, value, MandantPropertyType.Short, "Erfüllung von EK-Vorgängen", true, 0);
        }

        public short BestellwesenManuelleEKPreise {
            get => GetInt16((int)PropertyIds.BestellwesenManuelleEKPreise);
            set => Update((int)PropertyIds.BestellwesenManuelleEKPreise, 0, value, MandantPropertyType.Short, "Manuelle EK-Preise", true, 0);
        }

        public short BestellwesenUebernahmeLieferdatum {
            get => GetInt16((int)PropertyIds.BestellwesenUebernahmeLieferdatum);
            set => Update((int)PropertyIds.BestellwesenUebernahmeLieferdatum, 0, value, MandantPropertyType.Short, "WE-Belegdatum als Lieferdatum", true, 0);
        }

        public short BestellwesenRechnungsempfaenger {
            get => GetInt16((int)PropertyIds.BestellwesenRechnungsempfaenger);
            set => Update((int)PropertyIds.BestellwesenRechnungsempfaenger, 0, value, MandantPropertyType.Short, "Rechnungsempfänger", false, 0);
        }

        public short BestellwesenWiederbeschaffungszeit {
            get => GetInt16((int)PropertyIds.BestellwesenWiederbeschaffungszeit);
            set => Update((int)PropertyIds.BestellwesenWiederbeschaffungszeit, 0, value, MandantPropertyType.Short, "WBZ in Bestellungen", true, 0);
        }

        public short BestellwesenBesteuerungInFolgebelegenAenderbar {
            get => GetInt16((int)PropertyIds.BestellwesenBesteuerungInFolgebelegenAenderbar);
            set => Update((int)PropertyIds.BestellwesenBesteuerungInFolgebelegenAenderbar, 0, value, MandantPropertyType.Short, "Besteuerungsänderung in EK-Folgebelegen", true, 0);
        }

        public short BestellwesenChargeneindeutigkeit {
            get => GetInt16((int)PropertyIds.BestellwesenChargeneindeutigkeit);
            set => Update((int)PropertyIds.BestellwesenChargeneindeutigkeit, 0, value, MandantPropertyType.Short, "Chargeneindeutigkeit", true, 0);
        }

        public string BuchungserfassungBelegnummernformat {
            // Defaults to "@" when no row exists.
            get => GetString((int)PropertyIds.BuchungserfassungBelegnummernformat, defaultValue: "@");
            set => Update((int)PropertyIds.BuchungserfassungBelegnummernformat, 0, value, MandantPropertyType.Vnt, "Belegnummernformat", false, 0);
        }

        public short LagerwirtschaftLagerbestandNegativ {
            // Passes 0 as the default to the method below. The int literal converts to short as a
            // constant.
            get => GetLagerwirtschaftLagerbestandNegativ(0);
            set => Update((int)PropertyIds.LagerwirtschaftLagerbestandNegativ, 0, value, MandantPropertyType.Short, "Negative Lagerbestände", true, 0);
        }

        /// <summary>
        /// Reads year 0 and the default partner, with the caller's value returned when there is no
        /// row.
        /// </summary>
        public short GetLagerwirtschaftLagerbestandNegativ(short defaultValue) => GetInt16((int)PropertyIds.LagerwirtschaftLagerbestandNegativ, 0, defaultValue);

        public short LagerwirtschaftEinlagerungsmethode {
            get => GetInt16((int)PropertyIds.LagerwirtschaftEinlagerungsmethode);
            set => Update((int)PropertyIds.LagerwirtschaftEinlagerungsmethode, 0, value, MandantPropertyType.Short, "Einlagerungsmethode", true, 0);
        }

        /// <summary>
        /// First-level cached. The setter updates the cache even when the save fails.
        /// </summary>
        public short LagerwirtschaftAuslagerungsmethode {
            get {
                if(!_firstLevelCache.LagerwirtschaftAuslagerungsmethode.HasValue) {
                    // A missing row caches 0, the default of GetInt16(int). HasValue then stays
                    // true until Clear.
                    _firstLevelCache.LagerwirtschaftAuslagerungsmethode = GetInt16((int)PropertyIds.LagerwirtschaftAuslagerungsmethode);
                }

                return _firstLevelCache.LagerwirtschaftAuslagerungsmethode.Value;
            }
            set {
                Update((int)PropertyIds.LagerwirtschaftAuslagerungsmethode, 0, value, MandantPropertyType.Short, "Auslagerungsmethode", true, 0);
                _firstLevelCache.LagerwirtschaftAuslagerungsmethode = value;
            }
        }

        public short LagerwirtschaftAktualisierungMittlererEKPreis {
            get => GetInt16((int)PropertyIds.LagerwirtschaftAktualisierungMittlererEKPreis);
            set => Update((int)PropertyIds.LagerwirtschaftAktualisierungMittlererEKPreis, 0, value, MandantPropertyType.Short, "zeitvers. MEK-Akt. benutzen", true, 0);
        }

        public short LagerwirtschaftHistorischeBestaendeAktualisieren {
            get => GetInt16((int)PropertyIds.LagerwirtschaftHistorischeBestaendeAktualisieren);
            set => Update((int)PropertyIds.LagerwirtschaftHistorischeBestaendeAktualisieren, 0, value, MandantPropertyType.Short, "Hist. Bestände bei Buchung aktualisieren", true, 0);
        }

        public short LagerwirtschaftLagerplatzsuche {
            get => GetInt16((int)PropertyIds.LagerwirtschaftLagerplatzsuche);
            set => Update((int)PropertyIds.LagerwirtschaftLagerplatzsuche, 0, value, MandantPropertyType.Short, "Lagerplatzsuche", true, 0);
        }

        /// <summary>
        /// First-level cached, with the same setter behaviour as above.
        /// </summary>
        public short LagerwirtschaftReservierungen {
            get {
                if (!_firstLevelCache.LagerwirtschaftReservierungen.HasValue) {
                    _firstLevelCache.LagerwirtschaftReservierungen = GetInt16((int)PropertyIds.LagerwirtschaftReservierungen);
                }

                return _firstLevelCache.LagerwirtschaftReservierungen.Value;
            }
            set {
                Update((int)PropertyIds.LagerwirtschaftReservierungen, 0, value, MandantPropertyType.Short, "Reservierungen", true, 0);
                _firstLevelCache.LagerwirtschaftReservierungen = value;
            }
        }

        public short LagerwirtschaftPermanenteInventur {
            get => GetInt16((int)PropertyIds.LagerwirtschaftPermanenteInventur);
            set => Update((int)PropertyIds.LagerwirtschaftPermanenteInventur, 0, value, MandantPropertyType.Short, "Permanente Inventur", true, 0);
        }

        public short LagerwirtschaftSperrlager {
            get => GetInt16((int)PropertyIds.LagerwirtschaftSperrlager);
            set => Update((int)PropertyIds.LagerwirtschaftSperrlager, 0, value, MandantPropertyType.Short, "Sperrlager", true, 0);
        }

        public short LagerwirtschaftFremdlager {
            get => GetInt16((int)PropertyIds.LagerwirtschaftFremdlager);
            set => Update((int)PropertyIds.LagerwirtschaftFremdlager, 0, value, MandantPropertyType.Short, "Fremdlager", true, 0);
        }

        public short LagerwirtschaftFremdlagerbestaendeVerfuegbar {
            get => GetInt16((int)PropertyIds.LagerwirtschaftFremdlagerbestaendeVerfuegbar);
            set => Update((int)PropertyIds.LagerwirtschaftFremdlagerbestaendeVerfuegbar, 0, value, MandantPropertyType.Short, "Fremdlagerbestände", true, 0);
        }

        public short LagerwirtschaftDispositionslager {
            get => GetInt16((int)PropertyIds.LagerwirtschaftDispositionslager);
            set => Update((int)PropertyIds.LagerwirtschaftDispositionslager, 0, value, MandantPropertyType.Short, "Lager aus Disposition ausschließen", true, 0);
        }

        public short LagerwirtschaftChaotischeLagerhaltung {
            get => GetInt16((int)PropertyIds.LagerwirtschaftChaotischeLagerhaltung);
            set => Update((int)PropertyIds.LagerwirtschaftChaotischeLagerhaltung, 0, value, MandantPropertyType.Short, "Chaotische Lagerhaltung", true, 0);
        }

        public short KonsolidierungMerker {
            get => GetInt16((int)PropertyIds.KonsolidierungMerker);
            set => Update((int)PropertyIds.KonsolidierungMerker, 0, value, MandantPropertyType.Short, "Konsolidierung", false, 0);
        }

        public string LagerwirtschaftBearbeiterAutomtischeInventureroeffnung {
            get => GetString((int)PropertyIds.LagerwirtschaftBearbeiterAutomtischeInventureroeffnung);
            set => Update((int)PropertyIds.LagerwirtschaftBearbeiterAutomtischeInventureroeffnung, 0, value, MandantPropertyType.Vnt, "Bearbeiter von aut. Inventureröffnungen", false, 0);
        }

        public short LagerwirtschaftInventurerfassungAbweichung {
            get => GetInt16((int)PropertyIds.LagerwirtschaftInventurerfassungAbweichung);
            set => Update((int)PropertyIds.LagerwirtschaftInventurerfassungAbweichung, 0, value, MandantPropertyType.Short, "Abweichung bei Inventurerfassung", false, 0);
        }

        public short LagerwirtschaftInventurNummerNullkontrolle {
            get => GetInt16((int)PropertyIds.LagerwirtschaftInventurNummerNullkontrolle);
            set => Update((int)PropertyIds.LagerwirtschaftInventurNummerNullkontrolle, 0, value, MandantPropertyType.Short, "Inventur: Laufende Nummer Nullkontrolle", false, 0);
        }

        public short LagerwirtschaftInventurNummerEinlagerung {
            get => GetInt16((int)PropertyIds.LagerwirtschaftInventurNummerEinlagerung);
            set => Update((int)PropertyIds.LagerwirtschaftInventurNummerEinlagerung, 0, value, MandantPropertyType.Short, "Inventur: Laufende Nummer Einlagerung", false, 0);
        }

        public DateTime LagerwirtschaftLagerbewegungsprotokollLetzterDruck {
            // Defaults to 1 January 1900 when no row exists, not to DateTimeHelper.NullDate.
            get => GetDateTime((int)PropertyIds.LagerwirtschaftLetzterDruckDesLagerbewegungsprotokolls, new DateTime(1900, 1, 1));
            // The DateTime goes to PropertyConverter.ToString with type Date, and GetDateTime
            // reads it back through PropertyConverter.GetDateTime.
            set => Update((int)PropertyIds.LagerwirtschaftLetzterDruckDesLagerbewegungsprotokolls, 0, value, MandantPropertyType.Date, "letztes Lagerbewegungsprotokoll", false, 0);
        }

        public short LagerwirtschaftDokumentendruck {
            get => GetInt16((int)PropertyIds.LagerwirtschaftDokumentendruck);
            set => Update((int)PropertyIds.LagerwirtschaftDokumentendruck, 0, value, MandantPropertyType.Short, "Dokumentendruck Lager", false, 0);
        }

        public short LagerwirtschaftWarenbegleitschein {
            get => GetInt16((int)PropertyIds.LagerwirtschaftWarenbegleitschein);
            set => Update((int)PropertyIds.LagerwirtschaftWarenbegleitschein, 0, value, MandantPropertyType.Short, "Druck Warenbegleitschein", false, 0);
        }

        public short LagerwirtschaftBestandszettel {
            get => GetInt16((int)PropertyIds.LagerwirtschaftBestandszettel);
            set => Update((int)PropertyIds.LagerwirtschaftBestandszettel, 0, value, MandantPropertyType.Short, "Druck Lagerbestandszettel", false, 0);
        }

        public short LagerwirtschaftBewegungsauftrag {
            get => GetInt16((int)PropertyIds.LagerwirtschaftBewegungsauftrag);
            set => Update((int)PropertyIds.LagerwirtschaftBewegungsauftrag, 0, value, MandantPropertyType.Short, "Druck Lagerbewegungsauftrag", false, 0);
        }

        public short LagerwirtschaftVorschaudruck {
            get => GetInt16((int)PropertyIds.LagerwirtschaftVorschaudruck);
            set => Update((int)PropertyIds.LagerwirtschaftVorschaudruck, 0, value, MandantPropertyType.Short, "Vorschau Lagerdruck Belegerfassung", false, 0);
        }

        public short LagerwirtschaftWarenbegleitscheinKumuliert {
            get => GetInt16((int)PropertyIds.LagerwirtschaftWarenbegleitscheinKumuliert);
            set => Update((int)PropertyIds.LagerwirtschaftWarenbegleitscheinKumuliert, 0, value, MandantPropertyType.Short, "Druck Warenbegleitschein kumuliert", false, 0);
        }

        public short LagerwirtschaftBewegungsauftragKumuliert {
            get => GetInt16((int)PropertyIds.LagerwirtschaftBewegungsauftragKumuliert);
            set => Update((int)PropertyIds.LagerwirtschaftBewegungsauftragKumuliert, 0, value, MandantPropertyType.Short, "Druck Lagerbewegungsauftrag kumuliert", false, 0);
        }

        public short SchnittstelleRechnungswesenBuchungskreis {
            get => GetInt16((int)PropertyIds.SchnittstelleRechnungswesenBuchungskreis);
            set => Update((int)PropertyIds.SchnittstelleRechnungswesenBuchungskreis, 0, value, MandantPropertyType.Short, "Buchungskreis", false, 0);
        }

        public short SchnittstelleRechnungswesenRechnungsuebergabe {
            get => GetInt16((int)PropertyIds.SchnittstelleRechnungswesenRechnungsuebergabe);
            set => Update((int)PropertyIds.SchnittstelleRechnungswesenRechnungsuebergabe, 0, value, MandantPropertyType.Short, "Rechnungsübergabe", true, 0);
        }

        public short SchnittstelleRechnungswesenAbschlussperioden {
            get => GetInt16((int)PropertyIds.SchnittstelleRechnungswesenAbschlussperioden);
            set => Update((int)PropertyIds.SchnittstelleRechnungswesenAbschlussperioden, 0, value, MandantPropertyType.Short, "Abschlussperioden", false, 0);
        }

        public short BelegdruckAdresseRechts {
            get => GetInt16((int)PropertyIds.BelegdruckAdresseRechts);
            set => Update((int)PropertyIds.BelegdruckAdresseRechts, 0, value, MandantPropertyType.Short, "Belegdruck: Adressen rechts", true, 0);
        }

        public short BelegdruckZweiteWaehrung {
            get => GetInt16((int)PropertyIds.BelegdruckZweiteWaehrung);
            set => Update((int)PropertyIds.BelegdruckZweiteWaehrung, 0, value, MandantPropertyType.Short, "Zweite Währung in Belegdruck", true, 0);
        }

        public short BelegdruckEigenwaehrungEuro {
            get => GetInt16((int)PropertyIds.BelegdruckEigenwaehrungEuro);
            set => Update((int)PropertyIds.BelegdruckEigenwaehrungEuro, 0, value, MandantPropertyType.Short, "Eigenwährung bei Euro", true, 0);
        }

        public short BelegerfassungAltNeu {
            get => GetInt16((int)PropertyIds.BelegerfassungAltNeu);
            set => Update((int)PropertyIds.BelegerfassungAltNeu, 0, value, MandantPropertyType.Short, "Belegerfassung alt/ neu", true, 0);
        }

        public string BelegdruckUeberweisungstraeger {
            get => GetString((int)PropertyIds.DruckUeberweisungstraeger);
            set => Update((int)PropertyIds.DruckUeberweisungstraeger,0, value, MandantPropertyType.Vnt, "Druck Überweisungsträger", true, 0);
        }

        public string BelegdruckUeberweisungstraegerSEPAD {
            get => GetString((int)PropertyIds.DruckUeberweisungstraegerSEPAD);
            set => Update((int)PropertyIds.DruckUeberweisungstraegerSEPAD,0, value, MandantPropertyType.Vnt, "Druck ÜberweisungsträgerSEPAD", true, 0);
        }

        public string DatanormArtikelvorlage {
            get => GetString((int)PropertyIds.DatanormArtikelvorlage);
            set => Update((int)PropertyIds.DatanormArtikelvorlage,0, value, MandantPropertyType.Vnt, "DATANORM Artikelvorlage", false, 0);
        }

        public short DatanormLieferantenkennung {
            get => GetInt16((int)PropertyIds.DatanormLieferantenkennung);
            set => Update((int)PropertyIds.DatanormLieferantenkennung, 0, value, MandantPropertyType.Short, "Eigenwährung bei Euro", false, 0);
        }

        public short DatanormAufbauArtikelgruppen {
            get => GetInt16((int)PropertyIds.DatanormAufbauArtikelgruppen);
            set => Update((int)PropertyIds.DatanormAufbauArtikelgruppen,0, value, MandantPropertyType.Short, "DATANORM Aufbau der Artikelgruppen", false, 0);
        }

        public short MittlererEKPreisUebernahme {
            get => GetInt16((int)PropertyIds.MittlererEKPreisUebernahme);
            set => Update((int)PropertyIds.MittlererEKPreisUebernahme, 0, value, MandantPropertyType.Short, "MittlererEKPreisUebernahme", true, 0);
        }

        public short DispositionMindestbestellmenge {
            get => GetInt16((int)PropertyIds.DispositionMindestbestellmenge);
            set => Update((int)PropertyIds.DispositionMindestbestellmenge, 0, value, MandantPropertyType.Short, "BV – Mindestbestellmenge prüfen", true, 0);
        }

        public short DispositionGebindefaktor {
            get => GetInt16((int)PropertyIds.DispositionGebindefaktor);
            set => Update((int)PropertyIds.DispositionGebindefaktor, 0, value, MandantPropertyType.Short, "BV – Gebindefaktor prüfen", false, 0);
        }

        public short DispositionWiederbeschaffungszeit {
            get => GetInt16((int)PropertyIds.DispositionWiederbeschaffungszeit);
            set => Update((int)PropertyIds.DispositionWiederbeschaffungszeit,0, value, MandantPropertyType.Short, "BV – WBZ ausweisen", false, 0);
        }

        public short DispositionKarenztage {
            get => GetInt16((int)PropertyIds.DispositionKarenztage);
            set => Update((int)PropertyIds.DispositionKarenztage, 0, value, MandantPropertyType.Short, "BV – Karenztage", false, 0);
        }

        public short DispositionKonsolidieren {
            get => GetInt16((int)PropertyIds.DispositionKonsolidieren);
            set => Update((int)PropertyIds.DispositionKonsolidieren, 0, value, MandantPropertyType.Short, "BV – Konsolidieren", false, 0);
        }

        public short DispositionLieferantenTermin {
            get => GetInt16((int)PropertyIds.DispositionLieferantenTermin);
            set => Update((int)PropertyIds.DispositionLieferantenTermin,0, value, MandantPropertyType.Short, "BV – Terminoptimierung", false, 0);
        }

        public short DispositionLieferantenPreis {
            get => GetInt16((int)PropertyIds.DispositionLieferantenPreis);
            set => Update((int)PropertyIds.DispositionLieferantenPreis,0, value, MandantPropertyType.Short, "BV – Preisoptimierung", false, 0);
        }

        /// <summary>
        /// A decimal written with type Decimal and read through GetDecimal with decimal.Zero as the
        /// default.
        /// </summary>
        public decimal DispositionLieferantenMenge {
            get => GetDecimal((int)PropertyIds.DispositionLieferantenMenge);
            set => Update((int)PropertyIds.DispositionLieferantenMenge,0, value, MandantPropertyType.Decimal, "BV – Mengenabweich. für Preisopt.", false, 0);
        }

        public short DispositionProtokoll {
            get => GetInt16((int)PropertyIds.DispositionProtokoll);
            set => Update((int)PropertyIds.DispositionProtokoll,0, value, MandantPropertyType.Short, "BV – Protokoll", false, 0);
        }

        public decimal DispositionProtokollMenge {
            get => GetDecimal((int)PropertyIds.DispositionProtokollMenge);
            set => Update((int)PropertyIds.DispositionProtokollMenge, 0, value, MandantPropertyType.Decimal, "BV – Mengenabweich. für Protokoll", false, 0);
        }

        public decimal DispositionProtokollPreis {
            get => GetDecimal((int)PropertyIds.DispositionProtokollPreis);
            set => Update((int)PropertyIds.DispositionProtokollPreis,0, value, MandantPropertyType.Decimal, "BV – Preisabweich. für Protokoll", false, 0);
        }

        public short DispositionProtokollSortierung {
            get => GetInt16((int)PropertyIds.DispositionProtokollSortierung);
            set => Update((int)PropertyIds.DispositionProtokollSortierung, 0, value, MandantPropertyType.Short, "BV – Protokoll-Sortierung", false, 0);
        }

        public short DispositionVerursacher {
            get => GetInt16((int)PropertyIds.DispositionVerursacher);
            set => Update((int)PropertyIds.DispositionVerursacher,0, value, MandantPropertyType.Short, "BV – Bedarfsverursacher erzeugen", false, 0);
        }

        public short DispositionZukunftZugaenge {
            get => GetInt16((int)PropertyIds.DispositionZukunftZugaenge);
            set => Update((int)PropertyIds.DispositionZukunftZugaenge, 0, value, MandantPropertyType.Short, "BV – Zukünftige Zugänge berücksichtigen", false, 0);
        }

        public short DispositionProjekt {
            get => GetInt16((int)PropertyIds.DispositionProjekt);
            set => Update((int)PropertyIds.DispositionProjekt,0, value, MandantPropertyType.Short, "BV – Projekt berücksichtigen", false, 0);
        }

        public bool DispositionAuftragArtikelZusammenfassen {
            get => GetBoolean((int)PropertyIds.DispositionAuftragArtikelZusammenfassen);
            // The bool is passed directly with type Short, unlike setters that pass -1/0.
            set => Update((int)PropertyIds.DispositionAuftragArtikelZusammenfassen, 0, value, MandantPropertyType.Short, "Disposition_Konsolidate", false, 0);
        }

        /// <summary>
        /// The nine ABC properties from here on are independent decimal rows, three groups of A, B
        /// and C. Each is stored as given.
        /// </summary>
        public decimal ABCAnalyseAArtikel {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilAArtikel);
            set => Update((int)PropertyIds.ABCMindestanteilAArtikel,0, value, MandantPropertyType.Decimal, "ABC-Analyse-A% Artikel", false, 0);
        }

        public decimal AbcAnalyseBArtikel {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilBArtikel);
            set => Update((int)PropertyIds.ABCMindestanteilBArtikel,0, value, MandantPropertyType.Decimal, "ABC-Analyse-B% Artikel", false, 0);
        }

        public decimal ABCAnalyseCArtikel {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilCArtikel);
            set => Update((int)PropertyIds.ABCMindestanteilCArtikel,0, value, MandantPropertyType.Decimal, "ABC-Analyse-C% Artikel", false, 0);
        }

        public decimal ABCAnalyseAKunde {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilAKunde);
            set => Update((int)PropertyIds.ABCMindestanteilAKunde,0, value, MandantPropertyType.Decimal, "ABC-Analyse-A% Kunden", false, 0);
        }

        public decimal ABCAnalyseBKunde {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilBKunde);
            set => Update((int)PropertyIds.ABCMindestanteilBKunde,0, value, MandantPropertyType.Decimal, "ABC-Analyse-B% Kunden", false, 0);
        }

        public decimal ABCAnalyseCKunde {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilCKunde);
            set => Update((int)PropertyIds.ABCMindestanteilCKunde,0, value, MandantPropertyType.Decimal, "ABC-Analyse-C% Kunden", false, 0);
        }

        public decimal ABCAnalyseALieferant {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilALieferant);
            set => Update((int)PropertyIds.ABCMindestanteilALieferant,0, value, MandantPropertyType.Decimal, "ABC-Analyse-A% Lieferant", false, 0);
        }

        public decimal ABCAnalyseBLieferant {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilBLieferant);
            set => Update((int)PropertyIds.ABCMindestanteilBLieferant,0, value, MandantPropertyType.Decimal, "ABC-Analyse-B% Lieferant", false, 0);
        }

        public decimal ABCAnalyseCLieferant {
            get => GetDecimal((int)PropertyIds.ABCMindestanteilCLieferant);
            set => Update((int)PropertyIds.ABCMindestanteilCLieferant,0, value, MandantPropertyType.Decimal, "ABC-Analyse-C% Lieferant", false, 0);
        }

        public bool WebshopUebernahmeBezeichnung {
            get => GetBoolean((int)PropertyIds.WebshopUebernahmeBezeichnung);
            set => Update((int)PropertyIds.WebshopUebernahmeBezeichnung,0, (short)(value ? -1 : 0), MandantPropertyType.Short, "WS_Bezeichnungen", true, 0);
        }

        public string WebshopUebernahmeDimensionstext {
            get => GetString((int)PropertyIds.WebshopUebernahmeDimensionstext);
            set => Update((int)PropertyIds.WebshopUebernahmeDimensionstext,0, value, MandantPropertyType.Vnt, "WS_Dimensionstext", true, 0);
        }

        public string WebshopUebernahmeLangtext {
            get => GetString((int)PropertyIds.WebshopUebernahmeLangtext);
            set => Update((int)PropertyIds.WebshopUebernahmeLangtext,0, value, MandantPropertyType.Vnt, "WS_Langtext", true, 0);
        }

        public short WawiBelegpositionUebernahmeArtikeltexte {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeArtikeltexte);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeArtikeltexte,0, value, MandantPropertyType.Short, "Positionsübernahme Artikeltexte", false, 0);
        }

        public short WawiBelegpositionUebernahmeEKArtikeltexte {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeEKArtikeltexte);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeEKArtikeltexte,0, value, MandantPropertyType.Short, "EK-Positionsübernahme Artikeltexte", false, 0);
        }

        public short WawiBelegpositionUebernahmeEinzelpreise {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeEinzelpreise);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeEinzelpreise,0, value, MandantPropertyType.Short, "Positionsübernahme Einzelpreise", false, 0);
        }

        public short WawiBelegpositionUebernahmeEKEinzelpreise {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeEKEinzelpreise);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeEKEinzelpreise,0, value, MandantPropertyType.Short, "EK-Positionsübernahme Einzelpreise", false, 0);
        }

        public short WawiBelegpositionUebernahmeMengen {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeMengen);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeMengen,0, value, MandantPropertyType.Short, "Positionsübernahme Mengen", false, 0);
        }

        public short WawiBelegpositionUebernahmeEKMengen {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeEKMengen);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeEKMengen,0, value, MandantPropertyType.Short, "EK-Positionsübernahme Mengen", false, 0);
        }

        public short WawiBelegpositionUebernahmeRabatte {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeRabatte);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeRabatte,0, value, MandantPropertyType.Short, "Positionsübernahme Rabatte", false, 0);
        }

        public short WawiBelegpositionUebernahmeEKRabatte {
            get => GetInt16((int)PropertyIds.WawiBelegpositionUebernahmeEKRabatte);
            set => Update((int)PropertyIds.WawiBelegpositionUebernahmeEKRabatte,0, value, MandantPropertyType.Short, "EK-Positionsübernahme Rabatte", false, 0);
        }

        /// <summary>
        /// The getter passes String.Empty to the Get method, which reads the same as
        /// GetString(property). The Get method lets other callers choose a different default.
        /// </summary>
        public string WawiOptionKopieSerienbeleg {
            get => GetWawiOptionKopieSerienbeleg(String.Empty);
            set => Update((int)PropertyIds.WawiOptionKopieSerienbeleg, 0, value, MandantPropertyType.Vnt, "Optionseinstellungen Serienenbelege", false, 0);
        }

        public string GetWawiOptionKopieSerienbeleg(String defaultValue) => GetString((int)PropertyIds.WawiOptionKopieSerienbeleg, defaultValue);

        public string WawiOptionKopieVertragsverwaltung {
            get => GetWawiOptionKopieVertragsverwaltung(String.Empty);
            set => Update((int)PropertyIds.WawiOptionKopieVertragsverwaltung, 0, value, MandantPropertyType.Vnt, "Optionseinstellungen Vertragsverwaltung", false, 0);
        }

        public string GetWawiOptionKopieVertragsverwaltung(String defaultValue) => GetString((int)PropertyIds.WawiOptionKopieVertragsverwaltung, defaultValue);

        public string WawiOptionKopieBelegKopieren {
            get => GetWawiOptionKopieBelegKopieren(String.Empty);
            set => Update((int)PropertyIds.WawiOptionKopieBelegKopieren, 0, value, MandantPropertyType.Vnt, "Optionseinstellungen Beleg kopieren", false, 0);
        }

        public string GetWawiOptionKopieBelegKopieren(String defaultValue) => GetString((int)PropertyIds.WawiOptionKopieBelegKopieren, defaultValue);

        public string WawiOptionKopieBelegKopierenEK {
            get => GetWawiOptionKopieBelegKopierenEK(String.Empty);
            set => Update((int)PropertyIds.WawiOptionKopieBelegKopierenEK, 0, value, MandantPropertyType.Vnt, "Optionseinstellungen Beleg kopieren", false, 0);
        }

        public string GetWawiOptionKopieBelegKopierenEK(String defaultValue) => GetString((int)PropertyIds.WawiOptionKopieBelegKopierenEK, defaultValue);

        public short AnzahlArtikelgruppenebenen {
            get => GetInt16((int)PropertyIds.AnzahlArtikelgruppenebenen);
            set => Update((int)PropertyIds.AnzahlArtikelgruppenebenen,0, value, MandantPropertyType.Short, "Anzahl Artikelgruppenebenen", false, 0);
        }

        public short BudgetStartjahr {
            get => GetInt16((int)PropertyIds.BudgetStartjahr);
            set => Update((int)PropertyIds.BudgetStartjahr,0, value, MandantPropertyType.Short, "Startjahr Budgetkontrolle", false, 0);
        }

        /// <summary>
        /// The three Webshop picture properties write Int rows flagged as cached. A missing row
        /// reads as 0.
        /// </summary>
        public int WebshopListenbild {
            get => GetInt32((int)PropertyIds.WebshopListenbild);
            set => Update((int)PropertyIds.WebshopListenbild,0, value, MandantPropertyType.Int, "Webshop-Bildgröße Liste", true, 0);
        }

        public int WebshopDetailbild {
            get => GetInt32((int)PropertyIds.WebshopDetailbild);
            set => Update((int)PropertyIds.WebshopDetailbild,0, value, MandantPropertyType.Int, "Webshop-Bildgröße Detail", true, 0);
        }

        public int WebshopAktionsbild {
            get => GetInt32((int)PropertyIds.WebshopAktionsbild);
            set => Update((int)PropertyIds.WebshopAktionsbild,0, value, MandantPropertyType.Int, "Webshop-Bildgröße Aktion", true, 0);
        }

        public string WebshopKundenvorlage {
            get => GetString((int)PropertyIds.WebshopKundenvorlage);
            set => Update((int)PropertyIds.WebshopKundenvorlage,0, value, MandantPropertyType.Vnt, "Vorlage für Webshopkunde", true, 0);
        }

        public short WebshopKundenbemerkung {
            get => GetInt16((int)PropertyIds.WebshopKundenbemerkung);
            set => Update((int)PropertyIds.WebshopKundenbemerkung,0, value, MandantPropertyType.Short, "Webshop Kundenbemerkung", true, 0);
        }

        public bool WebshopBelegstatus {
            get => GetBoolean((int)PropertyIds.WebshopBelegstatus);
            set => Update((int)PropertyIds.WebshopBelegstatus,0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Aktualisierung Webshop-Belegstatus", true, 0);
        }

        public bool WebshopPreiseinstellung {
            get => GetBoolean((int)PropertyIds.WebshopPreiseinstellung);
            set => Update((int)PropertyIds.WebshopPreiseinstellung,0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Webshop Preiseinstellung", true, 0);
        }

        public string WebshopMandantenGUID {
            get => GetString((int)PropertyIds.WebshopMandantenGUID);
            set => Update((int)PropertyIds.WebshopMandantenGUID,0, value, MandantPropertyType.Vnt, "Webshop Mandanten-GUID", false, 0);
        }

        public short WebshopProduktname {
            get => GetInt16((int)PropertyIds.WebshopProduktname);
            set => Update((int)PropertyIds.WebshopProduktname,0, value, MandantPropertyType.Short, "Webshop Übernahme Produktname", true, 0);
        }

        public short WebshopKurzbeschreibung {
            get => GetInt16((int)PropertyIds.WebshopKurzbeschreibung);
            set => Update((int)PropertyIds.WebshopKurzbeschreibung,0, value, MandantPropertyType.Short, "Webshop Übernahme Kurzbeschreibung", true, 0);
        }

        public short WebshopLangbeschreibung {
            get => GetInt16((int)PropertyIds.WebshopLangbeschreibung);
            set => Update((int)PropertyIds.WebshopLangbeschreibung,0, value, MandantPropertyType.Short, "Webshop Übernahme Langbeschreibung", true, 0);
        }

        public bool WebshopErweiterteProtokollierung {
            get => GetBoolean((int)PropertyIds.WebshopErweiterteProtokollierung);
            set => Update((int)PropertyIds.WebshopErweiterteProtokollierung,0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Webshop Erweiterte Protokollierung", false, 0);
        }

        public string WebshopErweiterteProtokollierungPfad {
            get => GetString((int)PropertyIds.WebshopErweiterteProtokollierungPfad);
            set => Update((int)PropertyIds.WebshopErweiterteProtokollierungPfad,0, value, MandantPropertyType.Vnt, "Webshop Pfad für erw. Protokollierung", false, 0);
        }

        public string WebshopPresetKundenanlage {
            get => GetString((int)PropertyIds.WebshopPresetKundenanlage);
            set => Update((int)PropertyIds.WebshopPresetKundenanlage,0, value, MandantPropertyType.Vnt, "Preset für autom. Webshop-Kundenanlage", true, 0);
        }

        public short WebshopAktualisierungKundenstamm {
            get => GetInt16((int)PropertyIds.WebshopAktualisierungKundenstamm);
            set => Update((int)PropertyIds.WebshopAktualisierungKundenstamm,0, value, MandantPropertyType.Short, "Webshop Aktualisierung des Kundenstamms", true, 0);
        }

        public string WebshopBelegart {
            get => GetString((int)PropertyIds.WebshopBelegart);
            set => Update((int)PropertyIds.WebshopBelegart,0, value, MandantPropertyType.Vnt, "Belegart für Webshop-Bestellungen", true, 0);
        }

        public int StatistikArtikelOffline {
            get => GetInt32((int)PropertyIds.StatistikArtikelOffline);
            set => Update((int)PropertyIds.StatistikArtikelOffline,0, value, MandantPropertyType.Int, "Artikelstatistik offline", true, 0);
        }

        public int StatistikArtikelOnline {
            get => GetInt32((int)PropertyIds.StatistikArtikelOnline);
            set => Update((int)PropertyIds.StatistikArtikelOnline,0, value, MandantPropertyType.Int, "Artikelstatistik online", true, 0);
        }

        /// <summary>
        /// BesrCHF, VesrCHF, BesrEUR and VesrEUR share one layout: a property with an empty
        /// default, a Get method with the caller's default, and a Vnt setter with isCached false.
        /// </summary>
        public string BesrCHF {
            get => GetBesrCHF(String.Empty);
            set => Update((int)PropertyIds.BesrCHF,0, value, MandantPropertyType.Vnt, "BESR", false, 0);
        }

        public string GetBesrCHF(String defaultValue) => GetString((int)PropertyIds.BesrCHF, defaultValue);

        public string VesrCHF {
            get => GetVesrCHF(String.Empty);
            set => Update((int)PropertyIds.VesrCHF,0, value, MandantPropertyType.Vnt, "VESR", false, 0);
        }

        public string GetVesrCHF(String defaultValue) => GetString((int)PropertyIds.VesrCHF, defaultValue);
        
        public string BesrEUR {
            get => GetBesrEUR(String.Empty);
            set => Update((int)PropertyIds.BesrEUR,0, value, MandantPropertyType.Vnt, "BESR (EUR)", false, 0);
        }

        public string GetBesrEUR(String defaultValue) => GetString((int)PropertyIds.BesrEUR, defaultValue);

        public string VesrEUR {
            get => GetVesrEUR(String.Empty);
            set => Update((int)PropertyIds.VesrEUR,0, value, MandantPropertyType.Vnt, "VESR (EUR)", false, 0);
        }

        public string GetVesrEUR(String defaultValue) => GetString((int)PropertyIds.VesrEUR, defaultValue);

        public short VorgangsbearbeitungZwischensumme {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungZwischensumme);
            set => Update((int)PropertyIds.VorgangsbearbeitungZwischensumme,0, value, MandantPropertyType.Short, "Zwischensummen ohne Gruppen", false, 0);
        }

        public short VorgangsbearbeitungArtikelMemoanzeigeEK {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungArtikelMemoanzeigeEK);
            set => Update((int)PropertyIds.VorgangsbearbeitungArtikelMemoanzeigeEK,0, value, MandantPropertyType.Short, "Artikelmemo bei EK Beleganlage", false, 0);
        }

        public short VorgangsbearbeitungArtikelMemoanzeigeVK {
            get => GetInt16((int)PropertyIds.VorgangsbearbeitungArtikelMemoanzeigeVK);
            set => Update((int)PropertyIds.VorgangsbearbeitungArtikelMemoanzeigeVK,0, value, MandantPropertyType.Short, "Artikelmemo bei VK Beleganlage", false, 0);
        }

        public short WawiMaxMahnstufe {
            get => GetInt16((int)PropertyIds.WawiMaxMahnstufe);
            set => Update((int)PropertyIds.WawiMaxMahnstufe,0, value, MandantPropertyType.Short, "Höchste Mahnstufe", false, 0);
        }

        public short WawiMahnrhytmus {
            // The getter goes through GetWawiMahnrhytmus(0), which gives the same result as a
            // plain GetInt16 read of year 0.
            get => GetWawiMahnrhytmus(0);
            set => Update((int)PropertyIds.WawiMahnrhytmus,0, value, MandantPropertyType.Short, "Höchste Mahnstufe", false, 0);
        }
        /// <summary>
        /// With the int literal 0 in the middle, GetInt16((int)id, 0, defaultValue) binds to the
        /// three-argument overload, so 0 is the year and defaultValue is the default.
        /// </summary>
        public short GetWawiMahnrhytmus(short defaultValue) => GetInt16((int)PropertyIds.WawiMahnrhytmus, 0, defaultValue);

        public bool ZahlungsvorschlagSkontoabzug {
            get => GetBoolean((int)PropertyIds.ZahlungsvorschlagSkontoabzug);
            set => Update((int)PropertyIds.ZahlungsvorschlagSkontoabzug,0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Skontoabzug", false, 0);
        }

        public bool ZahlungsvorschlagZumSkontotermin {
            // Defaults to true when no row exists.
            get => GetBoolean((int)PropertyIds.ZahlungsvorschlagZumSkontotermin, true);
            set => Update((int)PropertyIds.ZahlungsvorschlagZumSkontotermin,0, (short)(value ? -1 : 0), MandantPropertyType.Short, "Zahlungsvorschlag", false, 0);
        }

        public short ZahlungsvorschlagOPsProVorschlag {
            get => GetInt16((int)PropertyIds.ZahlungsvorschlagOPsProVorschlag);
            set => Update((int)PropertyIds.ZahlungsvorschlagOPsProVorschlag,0, value, MandantPropertyType.Short, "OPs pro Vorschlag", false, 0);
        }

        /// <summary>
        /// Decimal rows written with isCached false. The getters use decimal.Zero as the default.
        /// </summary>
        public decimal AwvMeldefreigrenzeBetrag {
            get => GetDecimal((int)PropertyIds.ZahlungsverkehrAWVMeldefreigrenze);
            set => Update((int)PropertyIds.ZahlungsverkehrAWVMeldefreigrenze,0, value, MandantPropertyType.Decimal, "AWV-Meldefreigrenze", false, 0);
        }

        public decimal EUUeberweisungsgrenzeBetrag {
                get => GetDecimal((int)PropertyIds.ZahlungsverkehrEUUeberweisungsgrenze);
                set => Update((int)PropertyIds.ZahlungsverkehrEUUeberweisungsgrenze,0, value, MandantPropertyType.Decimal, "EU-Überweisung-Grenze", false, 0);
        }

        public string FormatierungKunde {
            get => GetString((int)PropertyIds.EingabemaskenformatierungKunden);
            set => Update((int)PropertyIds.EingabemaskenformatierungKunden,0, value, MandantPropertyType.FormatString, "Formatierung Kunde", true, 0);
        }

        /// <summary>
        /// KulanzMaxTageBeiSkontoabzug is an Int row, while the two Kulanz properties after it are
        /// Decimal rows. Each is a separate id.
        /// </summary>
        public int KulanzMaxTageBeiSkontoabzug {
            get => GetInt32((int)PropertyIds.KulanzTageBeiSkontoabzug);
            set => Update((int)PropertyIds.KulanzTageBeiSkontoabzug,0, value, MandantPropertyType.Int, "Kulanz bei Skontoabzug, Tage max.", false, 0);
        }

        public decimal KulanzMaxBetragBeiSkontoabzug {
            get => GetDecimal((int)PropertyIds.KulanzBetragBeiSkontoabzug);
            set => Update((int)PropertyIds.KulanzBetragBeiSkontoabzug,0, value, MandantPropertyType.Decimal, "Kulanz bei Skontoabzug, Betrag max.", false, 0);
        }

        public decimal KulanzMaxProzenzsatzBeiSkontoabzug {
            get => GetDecimal((int)PropertyIds.KulanzProzenzsatzBeiSkontoabzug);
                set => Update((int)PropertyIds.KulanzProzenzsatzBeiSkontoabzug, 0, value, MandantPropertyType.Decimal, "Kulanz bei Skontoabzug, Prozenzsatz max.", false, 0);
        }

        public short MahnrhythmusInTagen {
            get => GetInt16((int)PropertyIds.MahnrhythmusInTagen);
            set => Update((int)PropertyIds.MahnrhythmusInTagen,0, value, MandantPropertyType.Short, "Mahnrhythmus in Tagen", false, 0);
        }
        public short GetMahnrhythmusInTagen(short defaultValue) => GetInt16((int)PropertyIds.MahnrhythmusInTagen, 0, defaultValue);

        /// <summary>
        /// Like DispositionAuftragArtikelZusammenfassen, this setter hands the bool itself to
        /// Update as a Short value, not -1/0. The same form is used by the bool setters that follow
        /// in this part of the class.
        /// </summary>
        public bool VerbindlichkeitenVorschlagen {
            get => GetBoolean((int)PropertyIds.VerbindlichkeitenVorschlagen);
            set => Update((int)PropertyIds.VerbindlichkeitenVorschlagen,0, value, MandantPropertyType.Short, "Verbindlichkeiten vorschlagen", false, 0);
        }

        public short OPsVorschlagenBisMahnstufe {
            get => GetInt16((int)PropertyIds.OPsVorschlagenBisMahnstufe);
            set => Update((int)PropertyIds.OPsVorschlagenBisMahnstufe,0, value, MandantPropertyType.Short, "OPs vorschlagen bis Mahnstufe", false, 0);
        }
        public short GetOPsVorschlagenBisMahnstufe(short defaultvalue) => GetInt16((int)PropertyIds.OPsVorschlagenBisMahnstufe, 0, defaultvalue);

        public bool DebitorengutschriftenVorschlagen {
            get => GetBoolean((int)PropertyIds.DebitorengutschriftenVorschlagen);
            set => Update((int)PropertyIds.DebitorengutschriftenVorschlagen,0, value, MandantPropertyType.Short, "Debitorengutschriften vorschlagen", false, 0);
        }

        public bool ZinsberechnungBeiGutschriften {
            get => GetBoolean((int)PropertyIds.ZinsberechnungBeiGutschriften);
            set => Update((int)PropertyIds.ZinsberechnungBeiGutschriften,0, value, MandantPropertyType.Short, "Zinsberechnung bei Gutschriften", false, 0);
        }

        public decimal MahnmindestbetragInEUR {
            get => GetDecimal((int)PropertyIds.MahnmindestbetragInEUR);
            set => Update((int)PropertyIds.MahnmindestbetragInEUR,0, value, MandantPropertyType.Decimal, "Mahnmindestbetrag in EUR", false, 0);
        }

        /// <summary>
        /// This overload has no year; the decimal argument is the default value.
        /// </summary>
        public decimal GetMahnmindestbetragInEUR(decimal defaultvalue) => GetDecimal((int)PropertyIds.MahnmindestbetragInEUR, defaultvalue);

        /// <summary>
        /// Stored with type Double. GetZinssatzInProzent below lets the caller choose the default.
        /// </summary>
        public double ZinssatzInProzent {
            get => GetDouble((int)PropertyIds.ZinssatzInProzent);
            set => Update((int)PropertyIds.ZinssatzInProzent,0, value, MandantPropertyType.Double, "Zinssatz in Prozent", false, 0);
        }

        /// <summary>
        /// A double argument binds to GetDouble(int, double), because double has no implicit
        /// conversion to short. The value is therefore the default for year 0, not a year.
        /// </summary>
        public double GetZinssatzInProzent(double defaultvalue) => GetDouble((int)PropertyIds.ZinssatzInProzent, defaultvalue);

        public short ZinsberechnungAbMahnstufe {
            get => GetInt16((int)PropertyIds.ZinsberechnungAbMahnstufe);
            set => Update((int)PropertyIds.ZinsberechnungAbMahnstufe,0, value, MandantPropertyType.Short, "Zinsberechnung ab Mahnstufe", false, 0);
        }

        public short GetZinsberechnungAbMahnstufe(short defaultvalue) => GetInt16((int)PropertyIds.ZinsberechnungAbMahnstufe, 0, defaultvalue);

        public short HoechsteMahnstufe {
            get => GetInt16((int)PropertyIds.HoechsteMahnstufe);
            set => Update((int)PropertyIds.HoechsteMahnstufe,0, value, MandantPropertyType.Short, "Höchste Mahnstufe", false, 0);
        }

        public bool MahnrhythmusBezogenAufKontokorrent {
            get => GetBoolean((int)PropertyIds.MahnrhythmusBezogenAufKontokorrent);
            set => Update((int)PropertyIds.MahnrhythmusBezogenAufKontokorrent,0, value, MandantPropertyType.Short, "Mahnrhythmus bezogen auf Kontokorrent", false, 0);
        }
        
        /// <summary>
        /// These four are methods that take the default the caller wants for a missing row. Each
        /// reads year 0 under the default partner.
        /// </summary>
        public string PpsZeitformatTrennzeichen(String defaultvalue) => GetString((int)PropertyIds.PpsZeitformatTrennzeichen, defaultvalue);
        /// <summary>
        /// The explicit year 0 is needed here. GetInt16 has no (int, short default) overload, so
        /// GetInt16(id, defaultvalue) would read defaultvalue as the fiscal year.
        /// </summary>
        public short PpsMaterialBedarfPrüfung(short defaultvalue) => GetInt16((int)PropertyIds.PpsMaterialBedarfPrüfung, 0, defaultvalue);
        public short PpsVerursacherBeibehalten(short defaultvalue) => GetInt16((int)PropertyIds.PpsVerursacherBeibehalten, 0, defaultvalue);
        public short PpsPlatzId(short defaultvalue) => GetInt16((int)PropertyIds.PpsPlatzId, 0, defaultvalue);

        /// <summary>
        /// The Pps position settings from here through PpsPositionExternTrennzeichen are separate
        /// rows. Text parts are written as FormatString, numbers as Short or Int, and the Auto flag
        /// as a bool.
        /// </summary>
        public string PpsPositionExternPraefix {
            get => GetString((int)PropertyIds.PpsPositionExternPraefix);
            set => Update((int)PropertyIds.PpsPositionExternPraefix,0, value, MandantPropertyType.FormatString, "PositionExternPraefix", false, 0);
        }

        public int PpsPositionExternStartwert {
            get => GetInt32((int)PropertyIds.PpsPositionExternStartwert);
            set => Update((int)PropertyIds.PpsPositionExternStartwert,0, value, MandantPropertyType.Int, "PositionExternStartwert", false, 0);
        }

        public string PpsPositionExternSuffix {
            get => GetString((int)PropertyIds.PpsPositionExternSuffix);
            set => Update((int)PropertyIds.PpsPositionExternSuffix,0, value, MandantPropertyType.FormatString, "PositionExternSuffix", false, 0);
        }

        public short PpsPositionExternLaenge {
            get => GetInt16((int)PropertyIds.PpsPositionExternLaenge);
            set => Update((int)PropertyIds.PpsPositionExternLaenge,0, value, MandantPropertyType.Short, "PositionExternLaenge", false, 0);
        }

        public short PpsPositionExternStep {
            get => GetInt16((int)PropertyIds.PpsPositionExternStep);
            set => Update((int)PropertyIds.PpsPositionExternStep,0, value, MandantPropertyType.Short, "PositionExternStep", false, 0);
        }

        public bool PpsPositionExternAuto {
                get => GetBoolean((int)PropertyIds.PpsPositionExternAuto);
                set => Update((int)PropertyIds.PpsPositionExternAuto,0, value, MandantPropertyType.Short, "PositionExternAutonummerierung", false, 0);
        }

        /// <summary>
        /// The literal 0 converts to short and becomes the year, leaving the bool as the default.
        /// GetBoolean(id, defaultvalue) would read the same row, because a bool cannot be taken as
        /// a year.
        /// </summary>
        public bool PpsTerminierungMitWiederbeschaffungszeit(bool defaultvalue) => GetBoolean((int)PropertyIds.PpsTerminierungMitWiederbeschaffungszeit, 0, defaultvalue);

        public string PpsPositionExternTrennzeichen {
            get => GetString((int)PropertyIds.PpsPositionExternTrennzeichen);
            set => Update((int)PropertyIds.PpsPositionExternTrennzeichen,0, value, MandantPropertyType.FormatString, "PositionExternTrennzeichen", false, 0);
        }

        /// <summary>
        /// Reads as Int16 and widens to int. The setter stores the int value with type Short.
        /// </summary>
        public int PpsSeriennummernvergabe {
            get => GetInt16((int)PropertyIds.PpsSeriennummernvergabe);
            set => Update((int)PropertyIds.PpsSeriennummernvergabe,0, value, MandantPropertyType.Short, "Automatische Seriennummernvergabe", false, 0);
        }
        
        public int PpsSeriennummerncheckDuplicate {
            get => GetInt16((int)PropertyIds.PpsSeriennummerncheckDuplicate);
            set => Update((int)PropertyIds.PpsSeriennummerncheckDuplicate,0, value, MandantPropertyType.Short, "Seriennummerncheck auf Duplikate", false, 0);
        }
        
        public string PpsSeriennummerPraefix {
            get => GetString((int)PropertyIds.PpsSeriennummerPraefix);
            set => Update((int)PropertyIds.PpsSeriennummerPraefix,0, value, MandantPropertyType.FormatString, "Praefix für Seriennummer", false, 0);
        }

        public string PpsSeriennummerSuffix {
            get => GetString((int)PropertyIds.PpsSeriennummerSuffix);
            set => Update((int)PropertyIds.PpsSeriennummerSuffix,0, value, MandantPropertyType.FormatString, "Suffix für Seriennummer", false, 0);
        }

        public short PpsKostenberechnungsBasis {
            get => GetInt16((int)PropertyIds.PpsKostenberechnungsBasis);
            set => Update((int)PropertyIds.PpsKostenberechnungsBasis,0, value, MandantPropertyType.Short, "KostenberechnungsBasis", false, 0);
        }

        public short GetPpsKostenberechnungsBasis(short defaultValue) => GetInt16((int)PropertyIds.PpsKostenberechnungsBasis, 0, defaultValue);

        public bool PpsAutoRueckmeldungbeiWareneingang {
            get => GetBoolean((int)PropertyIds.PpsAutoRueckmeldungbeiWareneingang);
            set => Update((int)PropertyIds.PpsAutoRueckmeldungbeiWareneingang,0, value, MandantPropertyType.Short, "Auto-Rueckmeldung bei Wareneingang", false, 0);
        }

        public bool PpsVerfuegbaresMaterialrueckmelden {
            get => GetBoolean((int)PropertyIds.PpsVerfuegbaresMaterialrueckmelden);
            set => Update((int)PropertyIds.PpsVerfuegbaresMaterialrueckmelden,0, value, MandantPropertyType.Short, "Verfuegbares Material rueckmelden", false, 0);
        }

        public bool PpsZuordnungskorrektur {
            get => GetBoolean((int)PropertyIds.PpsZuordnungskorrektur);
            set => Update((int)PropertyIds.PpsZuordnungskorrektur,0, value, MandantPropertyType.Short, "Zuordnungskorrektur", false, 0);
        }

        public short PpsFaGemeinkostenZuschlagsArt {
            get => GetInt16((int)PropertyIds.PpsFaGemeinkostenZuschlagsArt);
            set => Update((int)PropertyIds.PpsFaGemeinkostenZuschlagsArt,0, value, MandantPropertyType.Short, "FaGemeinkostenZuschlagsArt", false, 0);
        }

        public short GetPpsFaGemeinkostenZuschlagsArt(short defaultValue) => GetInt16((int)PropertyIds.PpsFaGemeinkostenZuschlagsArt, 0, defaultValue);

        public short PpsTeilfertigmeldungKostenberechnungsArt {
            get => GetInt16((int)PropertyIds.PpsTeilfertigmeldungKostenberechnungsArt);
            set => Update((int)PropertyIds.PpsTeilfertigmeldungKostenberechnungsArt,0, value, MandantPropertyType.Short, "Teilfertigmeldung bei Kostenberechnungsart", false, 0);
        }

        public short GetPpsTeilfertigmeldungKostenberechnungsArt(short defaultValue) => GetInt16((int)PropertyIds.PpsTeilfertigmeldungKostenberechnungsArt, 0, defaultValue);

        public int PpsMekBerechnung {
            get => GetInt32((int)PropertyIds.PpsMekBerechnung);
            set => Update((int)PropertyIds.PpsMekBerechnung,0, value, MandantPropertyType.Int, "MEK Berechng bei FA Fertigmeldung (J/N)", false, 0);
        }

        public int PpsEinstandspreisBasisAlternativ {
            get => GetInt32((int)PropertyIds.PpsEinstandspreisBasisAlternativ);
            set => Update((int)PropertyIds.PpsEinstandspreisBasisAlternativ,0, value, MandantPropertyType.Int, "Einstandspr-Basis wenn keine MEK Berechn", false, 0);
        }

        /// <summary>
        /// Resolves to GetInt32(int, int), so the argument is the default, not a year.
        /// </summary>
        public int PpsZeitformat(int defaultvalue) => GetInt32((int)PropertyIds.PpsZeitformat, defaultvalue);

        public int PpsMaterialentnahmeBuchen {
            get => GetInt32((int)PropertyIds.PpsMaterialentnahmeBuchen);
            set => Update((int)PropertyIds.PpsMaterialentnahmeBuchen,0, value, MandantPropertyType.Int, "Buchen bei Materialentnahme", false, 0);
        }

        public int PpsUnterbaugruppenFertigmelden {
            get => GetInt32((int)PropertyIds.PpsUnterbaugruppenFertigmelden);
            set => Update((int)PropertyIds.PpsUnterbaugruppenFertigmelden,0, value, MandantPropertyType.Int, "UnterbaugruppenFertigmelden", false, 0);
        }

        public int PpsMaterialrueckmeldungenGesamtrueckmeldung {
            get => GetInt32((int)PropertyIds.PpsMaterialrueckmeldungenGesamtrueckmeldung);
            set => Update((int)PropertyIds.PpsMaterialrueckmeldungenGesamtrueckmeldung,0, value, MandantPropertyType.Int, "Materialrueckmeldungen bei Gesamtrueckmeldung ", false, 0);
        }

        public int PpsArbeitsplatzrueckmeldungenGesamtrueckmeldung {
            get => GetInt32((int)PropertyIds.PpsArbeitsplatzrueckmeldungenGesamtrueckmeldung);
            set => Update((int)PropertyIds.PpsArbeitsplatzrueckmeldungenGesamtrueckmeldung,0, value, MandantPropertyType.Int, "Arbeitsplatzrueckmeldungen bei Gesamtrueckmeldung ", false, 0);
        }

        public int PpsFFRueckmeldungenGesamtrueckmeldung {
            get => GetInt32((int)PropertyIds.PpsFFRueckmeldungenGesamtrueckmeldung);
            set => Update((int)PropertyIds.PpsFFRueckmeldungenGesamtrueckmeldung,0, value, MandantPropertyType.Int, "FFRueckmeldungen bei Gesamtrueckmeldung", false, 0);
        }

        /// <summary>
        /// A method form only: it reads year 0 with the caller's default. No member of this class
        /// writes this id.
        /// </summary>
        public short PpsChargenzuweisungFuerSammelauftraege(short defaultValue) => GetInt16((int)PropertyIds.PpsChargenzuweisungFuerSammelauftraege, 0, defaultValue);

        public int PpsRueckmeldungenUnterbaugruppen {
            get => GetInt32((int)PropertyIds.PpsRueckmeldungenUnterbaugruppen);
            set => Update((int)PropertyIds.PpsRueckmeldungenUnterbaugruppen,0, value, MandantPropertyType.Int, "Rueckmeldungen Unterbaugruppen ", false, 0);
        }

        public int PpsRueckmeldungenTeilezugang {
            get => GetInt32((int)PropertyIds.PpsRueckmeldungenTeilezugang);
            set => Update((int)PropertyIds.PpsRueckmeldungenTeilezugang,0, value, MandantPropertyType.Int, "Rueckmeldungen Teilezugang ", false, 0);
        }

        public int PpsGesamtfertigMeldungBuchungsArt {
            get => GetInt32((int)PropertyIds.PpsGesamtfertigMeldungBuchungsArt);
            set => Update((int)PropertyIds.PpsGesamtfertigMeldungBuchungsArt,0, value, MandantPropertyType.Int, "Gesamtfertigmeldung Buchungsart", false, 0);
        }

        public int PpsRueckmeldungenRuestzeiten {
            get => GetInt32((int)PropertyIds.PpsRueckmeldungenRuestzeiten);
            set => Update((int)PropertyIds.PpsRueckmeldungenRuestzeiten,0, value, MandantPropertyType.Int, "Rueckmeldungen Ruestzeiten", false, 0);
        }
        /// <summary>
        /// Same row as the property above, with the caller's default in place of 0, through
        /// GetInt32(int, int).
        /// </summary>
        public int GetPpsRueckmeldungenRuestzeiten(int defaultvalue) => GetInt32((int)PropertyIds.PpsRueckmeldungenRuestzeiten, defaultvalue);

        public string PpsKalkulationDiversArtikel {
            get => GetString((int)PropertyIds.PpsKalkulationDiversArtikel);
            set => Update((int)PropertyIds.PpsKalkulationDiversArtikel,0, value, MandantPropertyType.FormatString, "Diversartikel für Angebotskalkulation", false, 0);
        }

        public int PpsBdeToleranztakt {
            get => GetInt32((int)PropertyIds.PPSBdeToleranztakt);
            set => Update((int)PropertyIds.PPSBdeToleranztakt,0, value, MandantPropertyType.Int, "Toleranztakt", false, 0);
        }

        public int PpsBdeToleranzzeit {
            get => GetInt32((int)PropertyIds.PPSBdeToleranzzeit);
            set => Update((int)PropertyIds.PPSBdeToleranzzeit,0, value, MandantPropertyType.Int, "Toleranzzeit", false, 0);
        }

        public short PpsBdeAuftragsende {
            get => GetInt16((int)PropertyIds.PpsBdeAuftragsende);
            set => Update((int)PropertyIds.PpsBdeAuftragsende,0, value, MandantPropertyType.Short, "Auftragsende bei Ende-Stempel", false, 0);
        }

        public short PpsBdeLagerplatzverwaltung {
            get => GetInt16((int)PropertyIds.PpsBdeLagerplatzverwaltung);
            set => Update((int)PropertyIds.PpsBdeLagerplatzverwaltung,0, value, MandantPropertyType.Short, "Lagerplatzfehler bei Materialrückmeldung", false, 0);
        }

        public short PpsBdeMitAnteiligenKosten {
            get => GetInt16((int)PropertyIds.PpsBdeMitAnteiligenKosten);
            set => Update((int)PropertyIds.PpsBdeMitAnteiligenKosten,0, value, MandantPropertyType.Short, "Anteilige Lohn-/Arbeitsplatzkosten", false, 0);
        }

        public string PpsStuecklisteStandardklasse {
            get => GetString((int)PropertyIds.PpsStuecklisteStandardklasse);
            set => Update((int)PropertyIds.PpsStuecklisteStandardklasse,0, value, MandantPropertyType.FormatString, "Standardklasse für Stücklistenimport", false, 0);
        }

        public short PpsStuecklisteArbeitsplaetzeLoeschen {
            get => GetInt16((int)PropertyIds.PpsStuecklisteArbeitsplaetzeLoeschen);
            set => Update((int)PropertyIds.PpsStuecklisteArbeitsplaetzeLoeschen,0, value, MandantPropertyType.Short, "Arbeitsplaetze bei Stücklistenimport loeschen", false, 0);
        }

        public short PpsUtilitiesProjektlager {
            get => GetInt16((int)PropertyIds.PpsUtilitiesProjektlager);
            set => Update((int)PropertyIds.PpsUtilitiesProjektlager,0, value, MandantPropertyType.Short, "Eigenes Projektlager pro Fertigungsprojekt", false, 0);
        }

        public short PpsUtilitiesProduktionslager {
            get => GetInt16((int)PropertyIds.PpsUtilitiesProduktionslager);
            set => Update((int)PropertyIds.PpsUtilitiesProduktionslager,0, value, MandantPropertyType.Short, "Vordefiniertes Produktionslager verwenden", false, 0);
        }

        public int PpsUtilitiesProjektLagerort {
            get => GetInt32((int)PropertyIds.PpsUtilitiesProjektLagerort);
            set => Update((int)PropertyIds.PpsUtilitiesProjektLagerort,0, value, MandantPropertyType.Int, "Lagerort für Produktionslager", false, 0);
        }

        public short PpsUtilitiesNurEingelasteteFABuchen {
            get => GetInt16((int)PropertyIds.PpsUtilitiesNurEingelasteteFABuchen);
            set => Update((int)PropertyIds.PpsUtilitiesNurEingelasteteFABuchen,0, value, MandantPropertyType.Short, "Nur eingelastete FA buchen", false, 0);
        }

        public short RahmenvertragZuordnung {
            get => GetInt16((int)PropertyIds.RahmenvertragZuordnung);
            set => Update((int)PropertyIds.RahmenvertragZuordnung,0, value, MandantPropertyType.Short, "Auswahlverhalten Vertrag", false, 0);
        }

        public short RahmenvertragPlanzahlZuordnung {
            get => GetInt16((int)PropertyIds.RahmenvertragPlanzahlZuordnung);
            set => Update((int)PropertyIds.RahmenvertragPlanzahlZuordnung,0, value, MandantPropertyType.Short, "Auswahlverhalten Position", false, 0);
        }

        public short VerkaufWarennummerIntrastatDruck {
            get => GetInt16((int)PropertyIds.VerkaufWarennummerIntrastatDruck);
            set => Update((int)PropertyIds.VerkaufWarennummerIntrastatDruck,0, value, MandantPropertyType.Short, "Warennummer Intrastat drucken", false, 0);
        }

        public short EinkaufWarennummerIntrastatDruck {
            get => GetInt16((int)PropertyIds.EinkaufWarennummerIntrastatDruck);
            set => Update((int)PropertyIds.EinkaufWarennummerIntrastatDruck,0, value, MandantPropertyType.Short, "Warennummer Intrastat drucken", false, 0);
        }

        #region Kalkulatorische Kostenrechnung SSR

        /// <summary>
        /// Each setting in this region comes as a property with the type's usual default, plus a
        /// Get method that passes year 0 and the caller's default explicitly.
        /// </summary>
        public short PpsReweUebergabezeitpunkt {
            get => GetInt16((int)PropertyIds.PpsReweUebergabezeitpunkt);
            set => Update((int)PropertyIds.PpsReweUebergabezeitpunkt,0, value, MandantPropertyType.Short, "PpsReweSS KLR Uebergabezeitpunkt", false, 0);
        }

        public short GetPpsReweUebergabezeitpunkt(short defaultValue) => GetInt16((int)PropertyIds.PpsReweUebergabezeitpunkt, 0, defaultValue);

        public bool PpsReweKostentraegerAnlageAuto {
            get => GetBoolean((int)PropertyIds.PpsReweKostentraegerAnlageAuto);
            set => Update((int)PropertyIds.PpsReweKostentraegerAnlageAuto,0, value, MandantPropertyType.Short, "PpsReweSS KLR Automatische Ktr-Anlage", false, 0);
        }

        /// <summary>
        /// The explicit year 0 selects GetBoolean(int, short, bool). The property and the method
        /// read the same row and differ only in the default.
        /// </summary>
        public bool GetPpsReweKostentraegerAnlageAuto(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweKostentraegerAnlageAuto, 0, defaultValue);

        public string PpsReweKontoMaterial {
            get => GetString((int)PropertyIds.PpsReweKontoMaterial);
            set => Update((int)PropertyIds.PpsReweKontoMaterial,0, value, MandantPropertyType.Vnt, "PpsReweSS KLR Statistikkonto Material", false, 0);
        }

        /// <summary>
        /// GetString(id, 0, defaultValue) resolves to GetString(int, short, String), so 0 is the
        /// year and the string is the default, not a partner id.
        /// </summary>
        public string GetPpsReweKontoMaterial(String defaultValue) => GetString((int)PropertyIds.PpsReweKontoMaterial, 0, defaultValue);

        public string PpsReweKontoZeit {
            get => GetString((int)PropertyIds.PpsReweKontoZeit);
            set => Update((int)PropertyIds.PpsReweKontoZeit,0, value, MandantPropertyType.Vnt, "PpsReweSS KLR Statistikkonto Zeit", false, 0);
        }

        public string GetPpsReweKontoZeit(String defaultValue) => GetString((int)PropertyIds.PpsReweKontoZeit, 0, defaultValue);

        public string PpsReweKontoStillstand {
            get => GetString((int)PropertyIds.PpsReweKontoStillstand);
            set => Update((int)PropertyIds.PpsReweKontoStillstand,0, value, MandantPropertyType.Vnt, "PpsReweSS KLR Statistikkonto Stillstand", false, 0);
        }

        public string GetPpsReweKontoStillstand(String defaultValue) => GetString((int)PropertyIds.PpsReweKontoStillstand, 0, defaultValue);

        public bool PpsReweKostenstelleEntlastung {
            get => GetBoolean((int)PropertyIds.PpsReweKostenstelleEntlastung);
            set => Update((int)PropertyIds.PpsReweKostenstelleEntlastung,0, value, MandantPropertyType.Short, "PpsReweSS KLR Kst Entlastung", false, 0);
        }

        public bool GetPpsReweKostenstelleEntlastung(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweKostenstelleEntlastung, 0, defaultValue);

        public string PpsReweKontoEntlastung {
            get => GetString((int)PropertyIds.PpsReweKontoEntlastung);
            set => Update((int)PropertyIds.PpsReweKontoEntlastung,0, value, MandantPropertyType.Vnt, "PpsReweSS KLR Statistikkonto Entlastung", false, 0);
        }

        public string GetPpsReweKontoEntlastung(String defaultValue) => GetString((int)PropertyIds.PpsReweKontoEntlastung, 0, defaultValue);

        public bool PpsReweZusammenfassen {
            get => GetBoolean((int)PropertyIds.PpsReweZusammenfassen);
            set => Update((int)PropertyIds.PpsReweZusammenfassen,0, value, MandantPropertyType.Short, "PpsReweSS KLR Buchungen zusammenfassen", false, 0);
        }

        public bool GetPpsReweZusammenfassen(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweZusammenfassen, 0, defaultValue);

        public bool PpsReweKostentraegerUebergeben {
            get => GetBoolean((int)PropertyIds.PpsReweKostentraegerUebergeben);
            set => Update((int)PropertyIds.PpsReweKostentraegerUebergeben,0, value, MandantPropertyType.Short, "PpsReweSS Ktr Uebergeben", false, 0);
        }

        public bool GetPpsReweKostentraegerUebergeben(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweKostentraegerUebergeben, 0, defaultValue);

        public bool PpsReweKostenstelleUebergeben {
            get => GetBoolean((int)PropertyIds.PpsReweKostenstelleUebergeben);
            set => Update((int)PropertyIds.PpsReweKostenstelleUebergeben,0, value, MandantPropertyType.Short, "PpsReweSS Kst Uebergeben", false, 0);
        }

        public bool GetPpsReweKostenstelleUebergeben(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweKostenstelleUebergeben, 0, defaultValue);

        public bool PpsReweArbeitsplatzrueckmeldung {
            get => GetBoolean((int)PropertyIds.PpsReweArbeitsplatzrueckmeldung);
            set => Update((int)PropertyIds.PpsReweArbeitsplatzrueckmeldung,0, value, MandantPropertyType.Short, "PpsReweSS Ktr Arbeitsplatzrueckmeldung", false, 0);
        }

        public bool GetPpsReweArbeitsplatzrueckmeldung(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweArbeitsplatzrueckmeldung, 0, defaultValue);

        public bool PpsReweMaterialrueckmeldung {
            get => GetBoolean((int)PropertyIds.PpsReweMaterialrueckmeldung);
            set => Update((int)PropertyIds.PpsReweMaterialrueckmeldung,0, value, MandantPropertyType.Short, "PpsReweSS Ktr Materialrueckmeldung", false, 0);
        }

        public bool GetPpsReweMaterialrueckmeldung(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweMaterialrueckmeldung, 0, defaultValue);

        public bool PpsReweStillstandszeiten {
            get => GetBoolean((int)PropertyIds.PpsReweStillstandszeiten);
            set => Update((int)PropertyIds.PpsReweStillstandszeiten,0, value, MandantPropertyType.Short, "PpsReweSS Ktr Stillstandszeiten", false, 0);
        }

        public bool GetPpsReweStillstandszeiten(bool defaultValue) => GetBoolean((int)PropertyIds.PpsReweStillstandszeiten, 0, defaultValue);

        public short PpsReweJournal {
            get => GetInt16((int)PropertyIds.PpsReweJournal);
            set => Update((int)PropertyIds.PpsReweJournal,0, value, MandantPropertyType.Short, "PpsReweSS Buchungskreis", false, 0);
        }

        public short GetPpsReweJournal(short defaultValue) => GetInt16((int)PropertyIds.PpsReweJournal, 0, defaultValue);

        #endregion
        #region ProduktKonfigurator

        public short PkonfigTransaktionenAktiv {
            get => GetInt16((int)PropertyIds.PkonfigTransaktionenAktiv);
            // The only setter here that passes -1 as attributes. The matching reader uses fiscal
            // year 0, the same year this setter writes.
            set => Update((int)PropertyIds.PkonfigTransaktionenAktiv,0, value, MandantPropertyType.Short, "Produktkonfig Transaktionen aktiv", false, -1);
        }

        /// <summary>
        /// Reads fiscal year 0, the same year that the property above reads.
        /// </summary>
        public short GetPkonfigTransaktionenAktiv(short defaultValue) => GetInt16((int)PropertyIds.PkonfigTransaktionenAktiv, 0, defaultValue);

        #endregion

        /// <summary>
        /// Caches the result of the first call, including that call's default. Later calls ignore
        /// their defaultValue until the next reset.
        /// </summary>
        public int GetPivotPageSize(int defaultValue) {
            if(!_firstLevelCache.PivotPageSize.HasValue) {
                // Goes through GetInt32(int, int): year 0 under the default partner, with this
                // call's defaultValue for a missing row.
                _firstLevelCache.PivotPageSize = GetInt32((int)PropertyIds.MandantPivotPageSize, defaultValue);
            }

            return _firstLevelCache.PivotPageSize.Value;
        }
    }
}

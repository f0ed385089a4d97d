/*
 * Maps several tables to typed entity rows and row collections. Each ...Item class stores its
 * columns in the base EntityItem under string field IDs, and each ...Set class fetches and
 * searches lists of those items. Property getters read through typed base getters keyed by the
 * field ID constants, and setters write through the indexer under the same key. A constant is
 * therefore the one name shared by a property, a query clause and an in-memory search. Fetch
 * overloads funnel into a QueryParameterList passed to the adapter's generic Fetch. Delete builds
 * a key-only item and hands it to TryDelete.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
    /// <summary>
    /// Message row identified by the triple MeldungID, Mandant and ProtokollID. Fetch, Delete and
    /// the set's FindItem all use that same triple.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopProtokolleMeldungenItem : EntityItem {
        /// <summary>
        /// The field ID constants are the keys for the base getters and the indexer, and they are
        /// also the names passed as clause parameters and predicates. Renaming one changes every
        /// lookup that uses it, including the lookups in WebshopProtokolleMeldungenSet.
        /// </summary>
        public const string MeldungIDFieldID = "MeldungID";
        public const string MandantFieldID = "Mandant";
        public const string ProtokollIDFieldID = "ProtokollID";
        public const string MeldungstypFieldID = "Meldungstyp";
        public const string BeschreibungFieldID = "Beschreibung";
        public const string ZeitpunktFieldID = "Zeitpunkt";
        /// <summary>
        /// BelID, Kto, Artikelnummer and AuspraegungID are read through nullable getters. Each has
        /// a read-only ...Value twin that reads the same field with the plain getter.
        /// </summary>
        public const string BelIDFieldID = "BelID";
        public const string KtoFieldID = "Kto";
        public const string ArtikelnummerFieldID = "Artikelnummer";
        public const string AuspraegungIDFieldID = "AuspraegungID";
        public const string TimestampFieldID = "Timestamp";

        /// <summary>
        /// Leaves every field unset, unlike the keyed constructor.
        /// </summary>
        public WebshopProtokolleMeldungenItem() {
        }

        /// <summary>
        /// Sets only Mandant and ProtokollID, so MeldungID stays unset. Delete assigns MeldungID
        /// itself after calling this constructor.
        /// </summary>
        public WebshopProtokolleMeldungenItem(short mandant, int protokollID) {
            this.Mandant = mandant;
            this.ProtokollID = protokollID;
        }

        /// <summary>
        /// Copies source through base.Clone. Unlike the WiedervorlagenItem copy constructor, no key
        /// is reset afterwards, so the copy keeps whatever MeldungID Clone gave it.
        /// </summary>
        public WebshopProtokolleMeldungenItem(WebshopProtokolleMeldungenItem source) {
            base.Clone(source);
        }

        /// <summary>
        /// The setter writes through the indexer under MeldungIDFieldID, the same key the getter
        /// reads with GetInt32. Every property in these classes follows this get/set pairing.
        /// </summary>
        public int MeldungID {
            get {
                return base.GetInt32(MeldungIDFieldID);
            }
            set {
                this[MeldungIDFieldID] = value;
            }
        }

        /// <summary>
        /// Stored and read as an Int16. The set's Fetch(adapter, mandant) filters on this same
        /// field ID.
        /// </summary>
        public short Mandant {
            get {
                return base.GetInt16(MandantFieldID);
            }
            set {
                this[MandantFieldID] = value;
            }
        }

        public int ProtokollID {
            get {
                return base.GetInt32(ProtokollIDFieldID);
            }
            set {
                this[ProtokollIDFieldID] = value;
            }
        }

        public short Meldungstyp {
            get {
                return base.GetInt16(MeldungstypFieldID);
            }
            set {
                this[MeldungstypFieldID] = value;
            }
        }

        public string Beschreibung {
            get {
                return base.GetString(BeschreibungFieldID);
            }
            set {
                this[BeschreibungFieldID] = value;
            }
        }

        /// <summary>
        /// Zeitpunkt has neither a nullable form nor a Value twin; it is read with GetDateTime
        /// directly.
        /// </summary>
        public System.DateTime Zeitpunkt {
            get {
                return base.GetDateTime(ZeitpunktFieldID);
            }
            set {
                this[ZeitpunktFieldID] = value;
            }
        }

        /// <summary>
        /// Nullable form of BelID. Assigning null boxes to null and writes that through the
        /// indexer.
        /// </summary>
        public System.Nullable<int> BelID {
            get {
                return base.GetNullableInt32(BelIDFieldID);
            }
            set {
                this[BelIDFieldID] = value;
            }
        }

        /// <summary>
        /// Hidden from data binding and, through BrowsableAttribute(false), from property browsers.
        /// It reads BelID with the non-nullable GetInt32 and has no setter, so all writes go
        /// through BelID.
        /// </summary>
        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public int BelIDValue {
            get {
                return base.GetInt32(BelIDFieldID);
            }
        }

        /// <summary>
        /// Both Kto and KtoValue are declared as string. They differ only in reading through
        /// GetNullableString here and GetString in KtoValue.
        /// </summary>
        public string Kto {
            get {
                return base.GetNullableString(KtoFieldID);
            }
            set {
                this[KtoFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string KtoValue {
            get {
                return base.GetString(KtoFieldID);
            }
        }

        /// <summary>
        /// Same pattern as Kto: nullable-string read here, with the plain read in
        /// ArtikelnummerValue.
        /// </summary>
        public string Artikelnummer {
            get {
                return base.GetNullableString(ArtikelnummerFieldID);
            }
            set {
                this[ArtikelnummerFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string ArtikelnummerValue {
            get {
                return base.GetString(ArtikelnummerFieldID);
            }
        }

        /// <summary>
        /// Nullable form of AuspraegungID. AuspraegungIDValue reads the same field with GetInt32.
        /// </summary>
        public System.Nullable<int> AuspraegungID {
            get {
                return base.GetNullableInt32(AuspraegungIDFieldID);
            }
            set {
                this[AuspraegungIDFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public int AuspraegungIDValue {
            get {
                return base.GetInt32(AuspraegungIDFieldID);
            }
        }

        /// <summary>
        /// Hidden from binding and browsers like the Value twins. Unlike them, it keeps a public
        /// setter for the byte array.
        /// </summary>
        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public byte[] Timestamp {
            get {
                return base.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }

        /// <summary>
        /// Reports the item type to the base class. The set class's EntityType returns this same
        /// item type, not the set type.
        /// </summary>
        public override System.Type EntityType {
            get {
                return typeof(WebshopProtokolleMeldungenItem);
            }
        }

        /// <summary>
        /// Builds an item carrying only Mandant and ProtokollID and attaches the adapter. MeldungID
        /// and every other column stay unset until the caller assigns them.
        /// </summary>
        public static WebshopProtokolleMeldungenItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, int protokollID) {
            return new WebshopProtokolleMeldungenItem(mandant, protokollID) {
                    Adapter = adapter};
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false and forwards to the five-argument overload.
        /// </summary>
        public static WebshopProtokolleMeldungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int meldungID, short mandant, int protokollID) {
            return WebshopProtokolleMeldungenItem.Fetch(adapter, meldungID, mandant, protokollID, false);
        }

        /// <summary>
        /// Puts all three key parts into one QueryParameterList as clause parameters named by the
        /// field ID constants. Example: called from the four-argument overload with meldungID 7,
        /// mandant 1 and protokollID 3, the list holds MeldungID 7, Mandant 1 and ProtokollID 3,
        /// with UncommittedSnapshot false.
        /// </summary>
        public static WebshopProtokolleMeldungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int meldungID, short mandant, int protokollID, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(MeldungIDFieldID, meldungID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ProtokollIDFieldID, protokollID);
            return WebshopProtokolleMeldungenItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every Fetch overload of this item ends here. Callers can also pass their own parameter
        /// list to filter on fields other than the key triple.
        /// </summary>
        public static WebshopProtokolleMeldungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopProtokolleMeldungenItem>(parameters);
        }

        /// <summary>
        /// Builds a transient item holding just the key triple, with no adapter assigned, and
        /// passes it to TryDelete. Only the IsSucceeded flag of the result is returned to the
        /// caller.
        /// </summary>
        public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int meldungID, short mandant, int protokollID) {
            WebshopProtokolleMeldungenItem entity = new WebshopProtokolleMeldungenItem(mandant, protokollID);
            // MeldungID is assigned after construction because the keyed constructor takes only
            // Mandant and ProtokollID.
            entity.MeldungID = meldungID;
            return adapter.TryDelete(entity).IsSucceeded;
        }

        /// <summary>
        /// Left empty, so a call for any child entity changes nothing on it.
        /// </summary>
        protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity) {
        }
    }

    /// <summary>
    /// Collection of WebshopProtokolleMeldungenItem rows loaded through the adapter. It uses the
    /// item's field ID constants for both filtering and searching.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopProtokolleMeldungenSet : Renlarex.OfficeLine.Data.EntitySet<WebshopProtokolleMeldungenItem> {

        public WebshopProtokolleMeldungenSet() {
        }

        public override System.Type EntityType {
            get {
                return typeof(WebshopProtokolleMeldungenItem);
            }
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WebshopProtokolleMeldungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant) {
            return WebshopProtokolleMeldungenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters only on Mandant, so rows of every ProtokollID under that Mandant come back in
        /// one set.
        /// </summary>
        public static WebshopProtokolleMeldungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WebshopProtokolleMeldungenItem.MandantFieldID, mandant);
            return WebshopProtokolleMeldungenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Both Mandant overloads end here. A custom parameter list can narrow the result further,
        /// for example by ProtokollID.
        /// </summary>
        public static WebshopProtokolleMeldungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopProtokolleMeldungenSet>(parameters);
        }

        /// <summary>
        /// Takes no adapter and works on the items this instance holds. Each AddEquals adds one
        /// equality on a field ID, and FindFirst receives all three.
        /// </summary>
        public WebshopProtokolleMeldungenItem FindItem(int meldungID, short mandant, int protokollID) {
            Renlarex.Core.ComponentModel.PredicatePropertyCollection props = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
            props.AddEquals(WebshopProtokolleMeldungenItem.MeldungIDFieldID, meldungID);
            props.AddEquals(WebshopProtokolleMeldungenItem.MandantFieldID, mandant);
            props.AddEquals(WebshopProtokolleMeldungenItem.ProtokollIDFieldID, protokollID);
            return FindFirst(props);
        }
    }

    /// <summary>
    /// Collection of WebshopProtokolleItem rows. Its filtering and searching rely on that item's
    /// MandantFieldID and ProtokollIDFieldID constants.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopProtokolleSet : Renlarex.OfficeLine.Data.EntitySet<WebshopProtokolleItem> {

        public WebshopProtokolleSet() {
        }

        public override System.Type EntityType {
            get {
                return typeof(WebshopProtokolleItem);
            }
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WebshopProtokolleSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant) {
            return WebshopProtokolleSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters only on Mandant through WebshopProtokolleItem.MandantFieldID.
        /// </summary>
        public static WebshopProtokolleSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WebshopProtokolleItem.MandantFieldID, mandant);
            return WebshopProtokolleSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Both Mandant overloads end here with the adapter's generic Fetch.
        /// </summary>
        public static WebshopProtokolleSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopProtokolleSet>(parameters);
        }

        /// <summary>
        /// Parameter order is protokollID then mandant, the reverse of the Mandant-first filtering
        /// in Fetch. The predicates are added in the parameter order.
        /// </summary>
        public WebshopProtokolleItem FindItem(int protokollID, short mandant) {
            Renlarex.Core.ComponentModel.PredicatePropertyCollection props = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
            props.AddEquals(WebshopProtokolleItem.ProtokollIDFieldID, protokollID);
            props.AddEquals(WebshopProtokolleItem.MandantFieldID, mandant);
            return FindFirst(props);
        }
    }

    /// <summary>
    /// Language row keyed by WSLanguageID alone. It has no Mandant field, so its Fetch, Delete and
    /// FindItem take only that integer.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopSprachenItem : EntityItem {
        public const string WSLanguageIDFieldID = "WSLanguageID";
        /// <summary>
        /// Sprachcode2 and Sprachcode3 use the plain GetString and have no Value twin. The two name
        /// fields, by contrast, are nullable strings with twins.
        /// </summary>
        public const string Sprachcode2FieldID = "Sprachcode2";
        public const string Sprachcode3FieldID = "Sprachcode3";
        public const string NameDeutschFieldID = "NameDeutsch";
        public const string NameEnglischFieldID = "NameEnglisch";
        public const string TimestampFieldID = "Timestamp";

        public WebshopSprachenItem() {
        }

        /// <summary>
        /// Sets the single key field, so an item from this constructor already has everything
        /// Delete needs.
        /// </summary>
        public WebshopSprachenItem(int wSLanguageID) {
            this.WSLanguageID = wSLanguageID;
        }

        /// <summary>
        /// Copies source through base.Clone, with no key reset afterwards.
        /// </summary>
        public WebshopSprachenItem(WebshopSprachenItem source) {
            base.Clone(source);
        }

        public int WSLanguageID {
            get {
                return base.GetInt32(WSLanguageIDFieldID);
            }
            set {
                this[WSLanguageIDFieldID] = value;
            }
        }

        public string Sprachcode2 {
            get {
                return base.GetString(Sprachcode2FieldID);
            }
            set {
                this[Sprachcode2FieldID] = value;
            }
        }

        public string Sprachcode3 {
            get {
                return base.GetString(Sprachcode3FieldID);
            }
            set {
                this[Sprachcode3FieldID] = value;
            }
        }

        /// <summary>
        /// NameDeutsch and NameEnglisch each pair a nullable-string read with a hidden Value twin
        /// that uses GetString.
        /// </summary>
        public string NameDeutsch {
            get {
                return base.GetNullableString(NameDeutschFieldID);
            }
            set {
                this[NameDeutschFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string NameDeutschValue {
            get {
                return base.GetString(NameDeutschFieldID);
            }
        }

        public string NameEnglisch {
            get {
                return base.GetNullableString(NameEnglischFieldID);
            }
            set {
                this[NameEnglischFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string NameEnglischValue {
            get {
                return base.GetString(NameEnglischFieldID);
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public byte[] Timestamp {
            get {
                return base.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }

        public override System.Type EntityType {
            get {
                return typeof(WebshopSprachenItem);
            }
        }

        /// <summary>
        /// Builds an item with only WSLanguageID set and the adapter attached.
        /// </summary>
        public static WebshopSprachenItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int wSLanguageID) {
            return new WebshopSprachenItem(wSLanguageID) {
                    Adapter = adapter};
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WebshopSprachenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int wSLanguageID) {
            return WebshopSprachenItem.Fetch(adapter, wSLanguageID, false);
        }

        /// <summary>
        /// One clause parameter, WSLanguageID, is enough because the key has a single part.
        /// </summary>
        public static WebshopSprachenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int wSLanguageID, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WSLanguageIDFieldID, wSLanguageID);
            return WebshopSprachenItem.Fetch(adapter, parameters);
        }

        public static WebshopSprachenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopSprachenItem>(parameters);
        }

        /// <summary>
        /// Needs only WSLanguageID, set by the constructor, before calling TryDelete. It returns
        /// only the IsSucceeded flag.
        /// </summary>
        public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int wSLanguageID) {
            WebshopSprachenItem entity = new WebshopSprachenItem(wSLanguageID);
            return adapter.TryDelete(entity).IsSucceeded;
        }

        protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity) {
        }
    }

    /// <summary>
    /// Collection of WebshopSprachenItem rows. Unlike the other sets in this file, its Fetch takes
    /// no Mandant.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopSprachenSet : Renlarex.OfficeLine.Data.EntitySet<WebshopSprachenItem> {

        public WebshopSprachenSet() {
        }

        public override System.Type EntityType {
            get {
                return typeof(WebshopSprachenItem);
            }
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WebshopSprachenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter) {
            return WebshopSprachenSet.Fetch(adapter, false);
        }

        /// <summary>
        /// Adds no clause parameter, only the snapshot flag, so the query is not narrowed by any
        /// key or Mandant.
        /// </summary>
        public static WebshopSprachenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return WebshopSprachenSet.Fetch(adapter, parameters);
        }

        public static WebshopSprachenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopSprachenSet>(parameters);
        }

        /// <summary>
        /// Uses the single-field FindFirst overload instead of a predicate collection, because the
        /// key has one part.
        /// </summary>
        public WebshopSprachenItem FindItem(int wSLanguageID) {
            return this.FindFirst(WebshopSprachenItem.WSLanguageIDFieldID, wSLanguageID);
        }
    }

    /// <summary>
    /// Row keyed by the triple ID, Grundlagentyp and Mandant. WSKey, WSKey2 and OLKey hold the
    /// remaining data.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopZuordnungenItem : EntityItem {
        public const string IDFieldID = "ID";
        public const string GrundlagentypFieldID = "Grundlagentyp";
        public const string MandantFieldID = "Mandant";
        public const string WSKeyFieldID = "WSKey";
        public const string WSKey2FieldID = "WSKey2";
        public const string OLKeyFieldID = "OLKey";
        public const string TimestampFieldID = "Timestamp";

        public WebshopZuordnungenItem() {
        }

        /// <summary>
        /// Sets Grundlagentyp and Mandant but not ID. Delete assigns ID afterwards.
        /// </summary>
        public WebshopZuordnungenItem(int grundlagentyp, short mandant) {
            this.Grundlagentyp = grundlagentyp;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Copies source through base.Clone, with no key reset afterwards.
        /// </summary>
        public WebshopZuordnungenItem(WebshopZuordnungenItem source) {
            base.Clone(source);
        }

        public int ID {
            get {
                return base.GetInt32(IDFieldID);
            }
            set {
                this[IDFieldID] = value;
            }
        }

        public int Grundlagentyp {
            get {
                return base.GetInt32(GrundlagentypFieldID);
            }
            set {
                this[GrundlagentypFieldID] = value;
            }
        }

        public short Mandant {
            get {
                return base.GetInt16(MandantFieldID);
            }
            set {
                this[MandantFieldID] = value;
            }
        }

        /// <summary>
        /// WSKey is a nullable-string read; WSKeyValue reads the same field with GetString.
        /// </summary>
        public string WSKey {
            get {
                return base.GetNullableString(WSKeyFieldID);
            }
            set {
                this[WSKeyFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string WSKeyValue {
            get {
                return base.GetString(WSKeyFieldID);
            }
        }

        /// <summary>
        /// WSKey2 is a plain Int16 with no nullable form or twin, unlike WSKey and OLKey.
        /// </summary>
        public short WSKey2 {
            get {
                return base.GetInt16(WSKey2FieldID);
            }
            set {
                this[WSKey2FieldID] = value;
            }
        }

        /// <summary>
        /// OLKey follows the same nullable-string and Value twin pattern as WSKey.
        /// </summary>
        public string OLKey {
            get {
                return base.GetNullableString(OLKeyFieldID);
            }
            set {
                this[OLKeyFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string OLKeyValue {
            get {
                return base.GetString(OLKeyFieldID);
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public byte[] Timestamp {
            get {
                return base.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }

        public override System.Type EntityType {
            get {
                return typeof(WebshopZuordnungenItem);
            }
        }

        /// <summary>
        /// Builds an item with Grundlagentyp and Mandant set and the adapter attached. ID and the
        /// key columns WSKey, WSKey2 and OLKey stay unset.
        /// </summary>
        public static WebshopZuordnungenItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int grundlagentyp, short mandant) {
            return new WebshopZuordnungenItem(grundlagentyp, mandant) {
                    Adapter = adapter};
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WebshopZuordnungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int iD, int grundlagentyp, short mandant) {
            return WebshopZuordnungenItem.Fetch(adapter, iD, grundlagentyp, mandant, false);
        }

        /// <summary>
        /// Example: iD 12, grundlagentyp 2 and mandant 1 become clause parameters ID 12,
        /// Grundlagentyp 2 and Mandant 1, added in that order.
        /// </summary>
        public static WebshopZuordnungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int iD, int grundlagentyp, short mandant, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(IDFieldID, iD);
            parameters.AddClauseParameter(GrundlagentypFieldID, grundlagentyp);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return WebshopZuordnungenItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Every Fetch overload of this item ends here with the adapter's generic Fetch.
        /// </summary>
        public static WebshopZuordnungenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopZuordnungenItem>(parameters);
        }

        /// <summary>
        /// Rebuilds the key triple on a transient item, with ID assigned after construction.
        /// TryDelete's outcome is reduced to its IsSucceeded flag.
        /// </summary>
        public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int iD, int grundlagentyp, short mandant) {
            WebshopZuordnungenItem entity = new WebshopZuordnungenItem(grundlagentyp, mandant);
            entity.ID = iD;
            return adapter.TryDelete(entity).IsSucceeded;
        }

        /// <summary>
        /// Left empty, so a call for any child entity changes nothing on it.
        /// </summary>
        protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity) {
        }
    }

    /// <summary>
    /// Collection of WebshopZuordnungenItem rows. It filters loads by Mandant and searches loaded
    /// items by the full key triple.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WebshopZuordnungenSet : Renlarex.OfficeLine.Data.EntitySet<WebshopZuordnungenItem> {

        public WebshopZuordnungenSet() {
        }

        public override System.Type EntityType {
            get {
                return typeof(WebshopZuordnungenItem);
            }
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WebshopZuordnungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant) {
            return WebshopZuordnungenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters only on Mandant, so rows of every Grundlagentyp under that Mandant are loaded
        /// together.
        /// </summary>
        public static WebshopZuordnungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WebshopZuordnungenItem.MandantFieldID, mandant);
            return WebshopZuordnungenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Both Mandant overloads end here. A custom parameter list can add a Grundlagentyp filter.
        /// </summary>
        public static WebshopZuordnungenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WebshopZuordnungenSet>(parameters);
        }

        /// <summary>
        /// Takes no adapter and works on the items this instance holds. FindFirst receives one
        /// equality predicate each for ID, Grundlagentyp and Mandant.
        /// </summary>
        public WebshopZuordnungenItem FindItem(int iD, int grundlagentyp, short mandant) {
            Renlarex.Core.ComponentModel.PredicatePropertyCollection props = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
            props.AddEquals(WebshopZuordnungenItem.IDFieldID, iD);
            props.AddEquals(WebshopZuordnungenItem.GrundlagentypFieldID, grundlagentyp);
            props.AddEquals(WebshopZuordnungenItem.MandantFieldID, mandant);
            return FindFirst(props);
        }
    }

    /// <summary>
    /// Row keyed by Index alone. Mandant is an ordinary nullable column here, not part of the key.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WiedervorlagenItem : EntityItem {
        public const string IndexFieldID = "Index";
        public const string EmpfaengerFieldID = "Empfaenger";
        public const string EmpfaengerTypFieldID = "EmpfaengerTyp";
        public const string MandantFieldID = "Mandant";
        public const string StatusFieldID = "Status";
        public const string DatumWiedervorlageFieldID = "DatumWiedervorlage";
        public const string AbsenderFieldID = "Absender";
        public const string DatumAnlageFieldID = "DatumAnlage";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string MemoFieldID = "Memo";
        public const string PeriodikFieldID = "Periodik";
        public const string PrioritaetFieldID = "Prioritaet";
        public const string VomEmpfaengerAenderbarFieldID = "VomEmpfaengerAenderbar";
        public const string ErledigtVonFieldID = "ErledigtVon";
        public const string DatumErledigtFieldID = "DatumErledigt";
        public const string MethodeFieldID = "Methode";
        public const string TimestampFieldID = "Timestamp";

        public WiedervorlagenItem() {
        }

        /// <summary>
        /// Sets the single key field, which is all that Delete and Create need.
        /// </summary>
        public WiedervorlagenItem(int index) {
            this.Index = index;
        }

        /// <summary>
        /// Order matters here. Index is reset to 0 only after base.Clone, because assigning it
        /// earlier would let Clone overwrite it. The copy ends with Index 0 and the other fields as
        /// Clone left them.
        /// </summary>
        public WiedervorlagenItem(WiedervorlagenItem source) {
            base.Clone(source);
            this.Index = 0;
        }

        public int Index {
            get {
                return base.GetInt32(IndexFieldID);
            }
            set {
                this[IndexFieldID] = value;
            }
        }

        public string Empfaenger {
            get {
                return base.GetNullableString(EmpfaengerFieldID);
            }
            set {
                this[EmpfaengerFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string EmpfaengerValue {
            get {
                return base.GetString(EmpfaengerFieldID);
            }
        }

        public short EmpfaengerTyp {
            get {
                return base.GetInt16(EmpfaengerTypFieldID);
            }
            set {
                this[EmpfaengerTypFieldID] = value;
            }
        }

        /// <summary>
        /// Nullable here, unlike Mandant in the Webshop items, yet WiedervorlagenSet still filters
        /// by it. MandantValue reads the same field as a plain short.
        /// </summary>
        public System.Nullable<short> Mandant {
            get {
                return base.GetNullableInt16(MandantFieldID);
            }
            set {
                this[MandantFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public short MandantValue {
            get {
                return base.GetInt16(MandantFieldID);
            }
        }

        /// <summary>
        /// Status, Periodik and Prioritaet are nullable Int16 fields, each with a hidden
        /// plain-short twin.
        /// </summary>
        public System.Nullable<short> Status {
            get {
                return base.GetNullableInt16(StatusFieldID);
            }
            set {
                this[StatusFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public short StatusValue {
            get {
                return base.GetInt16(StatusFieldID);
            }
        }

        /// <summary>
        /// DatumWiedervorlage, DatumAnlage and DatumErledigt are nullable DateTime fields, each
        /// with a hidden plain DateTime twin read through GetDateTime.
        /// </summary>
        public System.Nullable<System.DateTime> DatumWiedervorlage {
            get {
                return base.GetNullableDateTime(DatumWiedervorlageFieldID);
            }
            set {
                this[DatumWiedervorlageFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public System.DateTime DatumWiedervorlageValue {
            get {
                return base.GetDateTime(DatumWiedervorlageFieldID);
            }
        }

        public string Absender {
            get {
                return base.GetNullableString(AbsenderFieldID);
            }
            set {
                this[AbsenderFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string AbsenderValue {
            get {
                return base.GetString(AbsenderFieldID);
            }
        }

        public System.Nullable<System.DateTime> DatumAnlage {
            get {
                return base.GetNullableDateTime(DatumAnlageFieldID);
            }
            set {
                this[DatumAnlageFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public System.DateTime DatumAnlageValue {
            get {
                return base.GetDateTime(DatumAnlageFieldID);
            }
        }

        public string Bezeichnung {
            get {
                return base.GetNullableString(BezeichnungFieldID);
            }
            set {
                this[BezeichnungFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string BezeichnungValue {
            get {
                return base.GetString(BezeichnungFieldID);
            }
        }

        public string Memo {
            get {
                return base.GetNullableString(MemoFieldID);
            }
            set {
                this[MemoFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string MemoValue {
            get {
                return base.GetString(MemoFieldID);
            }
        }

        public System.Nullable<short> Periodik {
            get {
                return base.GetNullableInt16(PeriodikFieldID);
            }
            set {
                this[PeriodikFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public short PeriodikValue {
            get {
                return base.GetInt16(PeriodikFieldID);
            }
        }

        public System.Nullable<short> Prioritaet {
            get {
                return base.GetNullableInt16(PrioritaetFieldID);
            }
            set {
                this[PrioritaetFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public short PrioritaetValue {
            get {
                return base.GetInt16(PrioritaetFieldID);
            }
        }

        /// <summary>
        /// Stored as an Int16 flag. The getter passes the short to Convert.ToBoolean, so any
        /// non-zero value reads as true. The setter writes -1 for true and 0 for false. For
        /// example, a stored 1 reads as true and becomes -1 once the property is assigned true.
        /// </summary>
        public bool VomEmpfaengerAenderbar {
            get {
                return global::System.Convert.ToBoolean(base.GetInt16(VomEmpfaengerAenderbarFieldID));
            }
            set {
                if (value) {
                    // -1, not 1, is the value written for true. Raw comparisons of this field
                    // should therefore test for non-zero.
                    this[VomEmpfaengerAenderbarFieldID] = ((short)(-1));
                }
                else {
                    this[VomEmpfaengerAenderbarFieldID] = ((short)(0));
                }
            }
        }

        /// <summary>
        /// ErledigtVon pairs a nullable-string read with ErledigtVonValue, which uses GetString.
        /// </summary>
        public string ErledigtVon {
            get {
                return base.GetNullableString(ErledigtVonFieldID);
            }
            set {
                this[ErledigtVonFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string ErledigtVonValue {
            get {
                return base.GetString(ErledigtVonFieldID);
            }
        }

        public System.Nullable<System.DateTime> DatumErledigt {
            get {
                return base.GetNullableDateTime(DatumErledigtFieldID);
            }
            set {
                this[DatumErledigtFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public System.DateTime DatumErledigtValue {
            get {
                return base.GetDateTime(DatumErledigtFieldID);
            }
        }

        /// <summary>
        /// Methode pairs a nullable-string read with MethodeValue, which uses GetString.
        /// </summary>
        public string Methode {
            get {
                return base.GetNullableString(MethodeFieldID);
            }
            set {
                this[MethodeFieldID] = value;
            }
        }

        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public string MethodeValue {
            get {
                return base.GetString(MethodeFieldID);
            }
        }

        /// <summary>
        /// Timestamp is hidden from binding and browsers but keeps a public setter.
        /// </summary>
        [Renlarex.Core.ComponentModel.HiddenForDataBindingAttribute()]
        [System.ComponentModel.BrowsableAttribute(false)]
        public byte[] Timestamp {
            get {
                return base.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }

        public override System.Type EntityType {
            get {
                return typeof(WiedervorlagenItem);
            }
        }

        /// <summary>
        /// Builds an item with only Index set and the adapter attached.
        /// </summary>
        public static WiedervorlagenItem Create(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int index) {
            return new WiedervorlagenItem(index) {
                    Adapter = adapter};
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WiedervorlagenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int index) {
            return WiedervorlagenItem.Fetch(adapter, index, false);
        }

        /// <summary>
        /// One clause parameter, Index, is enough because the key has a single part. Mandant is not
        /// part of this lookup.
        /// </summary>
        public static WiedervorlagenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int index, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(IndexFieldID, index);
            return WiedervorlagenItem.Fetch(adapter, parameters);
        }

        public static WiedervorlagenItem Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WiedervorlagenItem>(parameters);
        }

        /// <summary>
        /// Needs only Index, set by the constructor, before calling TryDelete. It returns only the
        /// IsSucceeded flag.
        /// </summary>
        public static bool Delete(Renlarex.OfficeLine.Data.IEntityAdapter adapter, int index) {
            WiedervorlagenItem entity = new WiedervorlagenItem(index);
            return adapter.TryDelete(entity).IsSucceeded;
        }

        /// <summary>
        /// Left empty, so a call for any child entity changes nothing on it.
        /// </summary>
        protected override void UpdateConstrainedData(Renlarex.OfficeLine.Data.IEntityItem childEntity) {
        }
    }

    /// <summary>
    /// Collection of WiedervorlagenItem rows. It filters loads on the nullable Mandant column and
    /// searches loaded items by Index.
    /// </summary>
    [global::System.SerializableAttribute()]
    public class WiedervorlagenSet : Renlarex.OfficeLine.Data.EntitySet<WiedervorlagenItem> {

        public WiedervorlagenSet() {
        }

        public override System.Type EntityType {
            get {
                return typeof(WiedervorlagenItem);
            }
        }

        /// <summary>
        /// Defaults uncommittedSnapshot to false.
        /// </summary>
        public static WiedervorlagenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant) {
            return WiedervorlagenSet.Fetch(adapter, mandant, false);
        }

        /// <summary>
        /// Filters on Mandant even though the item's key is Index alone.
        /// </summary>
        public static WiedervorlagenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, short mandant, bool uncommittedSnapshot) {
            Renlarex.OfficeLine.Data.QueryParameterList parameters = new Renlarex.OfficeLine.Data.QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WiedervorlagenItem.MandantFieldID, mandant);
            return WiedervorlagenSet.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Both Mandant overloads end here with the adapter's generic Fetch.
        /// </summary>
        public static WiedervorlagenSet Fetch(Renlarex.OfficeLine.Data.IEntityAdapter adapter, Renlarex.OfficeLine.Data.QueryParameterList parameters) {
            return adapter.Fetch<WiedervorlagenSet>(parameters);
        }

        /// <summary>
        /// Uses the single-field FindFirst overload on Index. It takes no adapter and works on the
        /// items this instance holds.
        /// </summary>
        public WiedervorlagenItem FindItem(int index) {
            return this.FindFirst(WiedervorlagenItem.IndexFieldID, index);
        }
    }
}

/*
 * Maps rows keyed by a single short WSCountryID onto typed properties and moves them to and from
 * the store through an IEntityAdapter passed into each static method. Every property reads its
 * column with a typed getter on the base item and writes by indexing with the matching field ID
 * constant, so constant and column must agree in both directions. WebshopLaenderItem's Create,
 * Fetch and Delete work on one row by key. WebshopLaenderSet fetches rows, and its FindItem
 * searches only what that fetch brought in, so on a freshly constructed set it has no rows to
 * match.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Typed row for a web shop country, keyed by WSCountryID alone, so rows are not split by
    /// Mandant.
    /// </summary>
    [Serializable]
    public class WebshopLaenderItem : EntityItem
    {
        #region field IDs
        /// <summary>
        /// These strings are the indexer keys in the property accessors and also the clause
        /// parameter names in Fetch, so changing one moves reads, writes and filtering to another
        /// column together.
        /// </summary>
        public const string WSCountryIDFieldID = "WSCountryID";
        public const string Laendercode2FieldID = "Laendercode2";
        public const string Laendercode3FieldID = "Laendercode3";
        public const string LandFieldID = "Land";
        public const string IstEUFieldID = "IstEU";
        public const string LocaleIDFieldID = "LocaleID";
        public const string Sprachcode2FieldID = "Sprachcode2";
        public const string Sprachcode3FieldID = "Sprachcode3";
        public const string SpracheFieldID = "Sprache";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region properties
        /// <summary>
        /// The only key part: Fetch, Delete and FindItem identify a row by this short alone, which
        /// limits IDs to -32768 through 32767.
        /// </summary>
        public short WSCountryID
        {
            get { return GetInt16(WSCountryIDFieldID); }
            set { this[WSCountryIDFieldID] = value; }
        }

        /// <summary>
        /// Each nullable string here has a hidden ...Value twin that reads the same column via
        /// GetString for callers that need a non-null form.
        /// </summary>
        public string Laendercode2
        {
            get { return GetNullableString(Laendercode2FieldID); }
            set { this[Laendercode2FieldID] = value; }
        }

        /// <summary>
        /// The twins have no setter; a value written through Laendercode2 is what this getter reads
        /// back, since both use Laendercode2FieldID.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public string Laendercode2Value
        {
            get { return GetString(Laendercode2FieldID); }
        }

        public string Laendercode3
        {
            get { return GetNullableString(Laendercode3FieldID); }
            set { this[Laendercode3FieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string Laendercode3Value
        {
            get { return GetString(Laendercode3FieldID); }
        }

        public string Land
        {
            get { return GetNullableString(LandFieldID); }
            set { this[LandFieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string LandValue
        {
            get { return GetString(LandFieldID); }
        }

        /// <summary>
        /// Same 16-bit flag encoding: true stored as -1, false as 0, non-zero reads as true.
        /// </summary>
        public bool IstEU
        {
            get { return Convert.ToBoolean(GetInt16(IstEUFieldID)); }
            set
            {
                // The (short) casts matter: an uncast -1 or 0 literal would be boxed as int, a
                // different type from the 16-bit value that GetInt16 reads back.
                if (value)
                    this[IstEUFieldID] = (short)-1;
                else
                    this[IstEUFieldID] = (short)0;
            }
        }

        public string LocaleID
        {
            get { return GetNullableString(LocaleIDFieldID); }
            set { this[LocaleIDFieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string LocaleIDValue
        {
            get { return GetString(LocaleIDFieldID); }
        }

        public string Sprachcode2
        {
            get { return GetNullableString(Sprachcode2FieldID); }
            set { this[Sprachcode2FieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string Sprachcode2Value
        {
            get { return GetString(Sprachcode2FieldID); }
        }

        public string Sprachcode3
        {
            get { return GetNullableString(Sprachcode3FieldID); }
            set { this[Sprachcode3FieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string Sprachcode3Value
        {
            get { return GetString(Sprachcode3FieldID); }
        }

        public string Sprache
        {
            get { return GetNullableString(SpracheFieldID); }
            set { this[SpracheFieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string SpracheValue
        {
            get { return GetString(SpracheFieldID); }
        }

        /// <summary>
        /// Unlike the ...Value twins this hidden property has a setter, so the stored row version
        /// can be assigned as well as read.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        #endregion

        #region entity type
        /// <summary>
        /// Reports the item type; WebshopLaenderSet.EntityType returns this same type, so item and
        /// set name one row type.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(WebshopLaenderItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Returns an unsaved item with only the key set and the adapter attached.
        /// </summary>
        static public WebshopLaenderItem Create(IEntityAdapter adapter, short wSCountryID)
        {
            // The object initializer runs after the constructor, so WSCountryID is already set
            // when Adapter is assigned; the row does not exist in the store yet.
            return new WebshopLaenderItem(wSCountryID) { Adapter = adapter };
        }

        static public WebshopLaenderItem Fetch(IEntityAdapter adapter, short wSCountryID)
        {
            // Default overload: reads with uncommittedSnapshot false.
            return Fetch(adapter, wSCountryID, false);
        }

        /// <summary>
        /// Filters on WSCountryID only; uncommittedSnapshot is passed through to the adapter
        /// unchanged.
        /// </summary>
        static public WebshopLaenderItem Fetch(IEntityAdapter adapter, short wSCountryID, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // One clause parameter only; this type has no Mandant column to filter on.
            parameters.AddClauseParameter(WSCountryIDFieldID, wSCountryID);
            return Fetch(adapter, parameters);
        }

        static public WebshopLaenderItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every keyed overload ends here; a caller can also pass a hand-built parameter list.
            return adapter.Fetch<WebshopLaenderItem>(parameters);
        }

        /// <summary>
        /// Deletes by key through a fresh item; failure is reported as false, not as an exception.
        /// </summary>
        static public bool Delete(IEntityAdapter adapter, short wSCountryID)
        {
            // Only WSCountryID is set on this item; no other column and no Timestamp reach
            // TryDelete, and the item never gets an Adapter.
            WebshopLaenderItem entity = new WebshopLaenderItem(wSCountryID);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        #region constructors
        public WebshopLaenderItem()
        {
        }

        public WebshopLaenderItem(short wSCountryID)
        {
            // Assigns through the property, so the key is stored via the indexer under
            // WSCountryIDFieldID like any other column.
            this.WSCountryID = wSCountryID;
        }

        public WebshopLaenderItem(WebshopLaenderItem source)
        {
            // Copy constructor; the new item receives source's values through the base Clone.
            Clone(source);
        }
        #endregion

        #region eventing
        #endregion

        #region data operations
        #endregion

        #region constrained data updates
        /// <summary>
        /// Left empty, so a child entity passed to this hook changes nothing on the country row.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // no constraints
        }
        #endregion

        #region data administration
        #endregion
    }

    #region entity set
    /// <summary>
    /// Collection of country rows.
    /// </summary>
    [Serializable]
    public class WebshopLaenderSet : EntitySet<WebshopLaenderItem>
    {
        #region entity type
        /// <summary>
        /// Returns the item type, not WebshopLaenderSet, matching WebshopLaenderItem.EntityType.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(WebshopLaenderItem); }
        }
        #endregion

        #region static methods
        static public WebshopLaenderSet Fetch(IEntityAdapter adapter)
        {
            // Default overload with uncommittedSnapshot false.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameters are added, so this loads every country row.
        /// </summary>
        static public WebshopLaenderSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        static public WebshopLaenderSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Typed to the set, so the adapter returns a whole collection instead of one item.
            return adapter.Fetch<WebshopLaenderSet>(parameters);
        }
        #endregion

        #region constructors
        public WebshopLaenderSet()
        {
        }
        #endregion

        #region query interface
        /// <summary>
        /// Looks only in the loaded rows and returns the first with this WSCountryID.
        /// </summary>
        public WebshopLaenderItem FindItem(short wSCountryID)
        {
            // Uses the literal "WSCountryID" rather than WSCountryIDFieldID; both hold the same
            // text, but renaming the constant alone would not change this lookup.
            return FindFirst("WSCountryID", wSCountryID);
        }
        #endregion

        #region data operations
        #endregion

        #region constrained data handling
        #endregion

        #region clone operations
        #endregion
    }
    #endregion
}

namespace Renlarex.OfficeLine.Data.Entities.Main {
    using System;
    using System.Data;
    using System.ComponentModel;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    using Renlarex.OfficeLine.Data.Entities.Main;



    /// <summary>
    /// Godoc for TempBuchungserfassungAkzItem.
    /// </summary>
    [Serializable()]
    public class TempBuchungserfassungAkzItem : EntityItem {


        #region Fields

        /// <summary>
        /// Field ID: ConnID
        /// </summary>
        public const string ConnIDFieldID = "ConnID";

        /// <summary>
        /// Field ID: Erfassung
        /// </summary>
        public const string ErfassungFieldID = "Erfassung";

        /// <summary>
        /// Field ID: Akz
        /// </summary>
        public const string AkzFieldID = "Akz";

        /// <summary>
        /// Field ID: Mode
        /// </summary>
        public const string ModeFieldID = "Mode";

        /// <summary>
        /// Field ID: Rest
        /// </summary>
        public const string RestFieldID = "Rest";

        /// <summary>
        /// Field ID: Betrag
        /// </summary>
        public const string BetragFieldID = "Betrag";

        /// <summary>
        /// Field ID: Memo
        /// </summary>
        public const string MemoFieldID = "Memo";

        /// <summary>
        /// Field ID: Timestamp
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

        #endregion


        #region Constructors

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungAkzItem'/>.
        /// </summary>
        public TempBuchungserfassungAkzItem() : 
                base() {
        }

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungAkzItem'/>.
        /// </summary>
        /// <param name="connID">The initial value for ID: ConnID.</param>
        /// <param name="erfassung">The initial value for ID: Erfassung.</param>
        /// <param name="akz">The initial value for ID: Akz.</param>
        /// <param name="mode">The initial value for ID: Mode.</param>
        public TempBuchungserfassungAkzItem(int connID, short erfassung, string akz, 
                string mode) : 
                base() {
            // The four values set here are the key that Fetch, Delete and FindItem match on, so an
            // item built without them cannot be found or removed by key.
            this.ConnID = connID;
            this.Erfassung = erfassung;
            this.Akz = akz;
            this.Mode = mode;
        }

        /// <summary>
        /// Initializes a new instance of the <see cref='TempBuchungserfassungAkzItem'/> by 
        /// cloning another instance.
        /// </summary>
        /// <param name="source"> 
        /// source The <see cref='TempBuchungserfassungAkzItem'/> to be cloned.
        /// </param>
        public TempBuchungserfassungAkzItem(TempBuchungserfassungAkzItem source) : 
                base() {
            // Copies the field values of source into this new instance, so later changes to one do
            // not go through the other's setters.
            this.Clone(source);
        }

        #endregion


        #region Properties
        /// <summary>
        /// Field Name: ConnID
        /// </summary>
        public int ConnID {
            get {
                // GetInt32 is the non-nullable read, so ConnID is expected to be present on every
                // stored row.
                return this.GetInt32(ConnIDFieldID);
            }
            set {
                // Writes go through the base indexer under the field ID, the same name the fetch
                // and find helpers use as a column key.
                this[ConnIDFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: Erfassung
        /// </summary>
        public short Erfassung {
            get {
                // Erfassung is a short, so callers holding an int entry number must narrow it and
                // stay within the Int16 range.
                return this.GetInt16(ErfassungFieldID);
            }
            set {
                this[ErfassungFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: Akz
        /// </summary>
        public string Akz {
            get {
                // Akz uses GetString rather than GetNullableString, like the other key fields, so
                // it is treated as always present.
                return this.GetString(AkzFieldID);
            }
            set {
                this[AkzFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: Mode
        /// </summary>
        public string Mode {
            get {
                // Mode is part of the key, so two rows may share ConnID, Erfassung and Akz as long
                // as their Mode values differ.
                return this.GetString(ModeFieldID);
            }
            set {
                this[ModeFieldID] = value;
            }
        }

        /// <summary>
        /// Field Name: Rest
        /// </summary>
        public System.Nullable<decimal> Rest {
            get {
                // Rest is nullable, so a missing amount comes back as null rather than zero; use
                // RestValue only when a value is known to be set.
                return this.GetNullableDecimal(RestFieldID);
            }
            set {
                this[RestFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Rest' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal RestValue {
            get {
                // GetDecimal is the strict read; per the summary above it throws when Rest is null
                // instead of returning zero.
                return this.GetDecimal(RestFieldID);
            }
        }

        /// <summary>
        /// Field Name: Betrag
        /// </summary>
        public System.Nullable<decimal> Betrag {
            get {
                // Betrag follows the same nullable pattern as Rest, so absence and 0 stay
                // distinct.
                return this.GetNullableDecimal(BetragFieldID);
            }
            set {
                this[BetragFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Betrag' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal BetragValue {
            get {
                // Strict counterpart of Betrag; it throws on a null field.
                return this.GetDecimal(BetragFieldID);
            }
        }

        /// <summary>
        /// Field Name: Memo
        /// </summary>
        public string Memo {
            get {
                // Memo reads through GetNullableString, so an unset memo yields null and callers
                // must allow for that.
                return this.GetNullableString(MemoFieldID);
            }
            set {
                this[MemoFieldID] = value;
            }
        }

        /// <summary>
        /// Returns the value of the 'Memo' field. If the field is currently 
        /// null, an exception will be thrown.
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string MemoValue {
            get {
                // Strict read of Memo, which throws when the field is null, unlike the Memo
                // property.
                return this.GetString(MemoFieldID);
            }
        }

        /// <summary>
        /// Field Name: Timestamp
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp {
            get {
                // Timestamp is hidden from binding and browsing; it is stored and returned as raw
                // bytes and is not meant for display.
                return this.GetBytes(TimestampFieldID);
            }
            set {
                this[TimestampFieldID] = value;
            }
        }
        #endregion

        #region Convenience Properties

        /// <summary>
        /// Gets the <see cref="Type" /> of the <see cref="IEntity"/> 
        /// containing instances of this type.
        /// </summary>
        override public Type EntityType {
            get {
                // Both the item and its set report this item type, which ties the set's contents
                // to this record.
                return typeof(TempBuchungserfassungAkzItem);
            }
        }
        #endregion

        #region Entity Item Methods

        /// <summary>
        /// Create a new record in the datamodel. The datadomain 
        /// is used to map to a physical datamodel. The primary key 
        /// needs to be filled in before the creation of the record 
        /// in the datamodel.
        /// </summary>
        /// <returns>
        /// The new instance of <see cref='TempBuchungserfassungAkzItem'/> bound to the adapter.
        /// </returns>
        /// <param name="connID">The value for ConnID.</param>
        /// <param name="erfassung">The value for Erfassung.</param>
        /// <param name="akz">The value for Akz.</param>
        /// <param name="mode">The value for Mode.</param>
        public static TempBuchungserfassungAkzItem Create(IEntityAdapter adapter, int connID, short erfassung, string akz, string mode) {
            // Only the key fields are filled and the adapter attached; no fetch or insert happens
            // here, so the record exists only once the adapter stores it.
            TempBuchungserfassungAkzItem item = new TempBuchungserfassungAkzItem(connID, erfassung, akz, mode);
            item.Adapter = adapter;
            return item;
        }

        /// <summary>
        /// Fetches an existing instance in the database.
        /// </summary>
        /// <returns>
        /// The initialized instance of <see cref='TempBuchungserfassungAkzItem'/> when successful; 
        /// <c>null</c> otherwise.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="akz">The key value for ID: Akz.</param>
        /// <param name="mode">The key value for ID: Mode.</param>
        public static TempBuchungserfassungAkzItem Fetch(IEntityAdapter adapter, int connID, short erfassung, string akz, string mode) {
            // Shorthand for a fetch that always passes false for uncommittedSnapshot.
            return TempBuchungserfassungAkzItem.Fetch(adapter, connID, erfassung, akz, mode, false);
        }

        /// <summary>
        /// Fetches an existing instance in the database.
        /// </summary>
        /// <returns>
        /// The initialized instance of <see cref='TempBuchungserfassungAkzItem'/> when successful; 
        /// <c>null</c> otherwise.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="akz">The key value for ID: Akz.</param>
        /// <param name="mode">The key value for ID: Mode.</param>
        /// <param name="uncommittedSnapshot">
        /// Set to <c>true</c> if an uncommitted snapshot of the data should be fetched.
        /// </param>
        public static TempBuchungserfassungAkzItem Fetch(IEntityAdapter adapter, int connID, short erfassung, string akz, string mode, 
                bool uncommittedSnapshot) {
            QueryParameterList parameters = new QueryParameterList();
            // The flag rides on the parameter list, so the adapter decides how an uncommitted
            // snapshot is read.
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All four key parts are added as clause parameters; leaving one out would widen the
            // match beyond a single key.
            parameters.AddClauseParameter(ConnIDFieldID, connID);
            parameters.AddClauseParameter(ErfassungFieldID, erfassung);
            parameters.AddClauseParameter(AkzFieldID, akz);
            parameters.AddClauseParameter(ModeFieldID, mode);
            return TempBuchungserfassungAkzItem.Fetch(adapter, parameters);
        }

        /// <summary>
        /// Fetches an existing instance in the database using the given query parameters.
        /// </summary>
        /// <returns>
        /// The initialized instance of <see cref='TempBuchungserfassungAkzItem'/> when successful; 
        /// <c>null</c> otherwise.
        /// </returns>
        public static TempBuchungserfassungAkzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) {
            // The returned item is null when no row matches, so callers must check before use.
            return adapter.Fetch<TempBuchungserfassungAkzItem>(parameters);
        }

        /// <summary>
        /// Deletes an instance of this entity from the datamodel.
        /// </summary>
        /// <returns>
        /// True if the operation was successfull.
        /// </returns>
        /// <param name="connID">The key value for ID: ConnID.</param>
        /// <param name="erfassung">The key value for ID: Erfassung.</param>
        /// <param name="akz">The key value for ID: Akz.</param>
        /// <param name="mode">The key value for ID: Mode.</param>
        public static bool Delete(IEntityAdapter adapter, int connID, short erfassung, string akz, string mode) {
            // A throwaway instance carrying only the key is enough for the delete, so no fetch
            // happens first.
            TempBuchungserfassungAkzItem instance = new TempBuchungserfassungAkzItem(connID, erfassung, akz, mode);
            // Failure is reported as false from the result's IsSucceeded instead of as an
            // exception from this method.
            return adapter.TryDelete(instance).IsSucceeded;
        }

        #endregion

        #region Child Item Methods

        /// <summary>
        /// Update constrained Item in in this item.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity) {
        }
        #endregion
    }
}

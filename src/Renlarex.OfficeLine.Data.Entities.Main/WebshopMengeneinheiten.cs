/*
 * Maps rows keyed by the string WSPath onto typed properties and moves them to and from the store
 * through an IEntityAdapter supplied with each call. Property getters use typed base reads and
 * setters index by the field ID constants, so each constant ties one property to one column.
 * WebshopMengeneinheitenItem handles single rows by key through Create, Fetch and Delete.
 * WebshopMengeneinheitenSet fetches rows, and its FindItem searches only the rows that fetch
 * brought in.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Typed row for a web shop unit of measure, keyed by the string WSPath alone.
    /// </summary>
    [Serializable]
    public class WebshopMengeneinheitenItem : EntityItem
    {
        #region field IDs
        /// <summary>
        /// Each constant is the indexer key used by its property's accessors; WSPathFieldID is also
        /// the clause name used by Fetch.
        /// </summary>
        public const string WSPathFieldID = "WSPath";
        public const string AbkuerzungFieldID = "Abkuerzung";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region properties
        /// <summary>
        /// Read through GetString, unlike the nullable Abkuerzung and Bezeichnung; it is the whole
        /// key, so Fetch, Delete and FindItem all match on it.
        /// </summary>
        public string WSPath
        {
            get { return GetString(WSPathFieldID); }
            set { this[WSPathFieldID] = value; }
        }

        /// <summary>
        /// Abkuerzung and Bezeichnung are nullable; their hidden ...Value twins read the same
        /// columns through GetString.
        /// </summary>
        public string Abkuerzung
        {
            get { return GetNullableString(AbkuerzungFieldID); }
            set { this[AbkuerzungFieldID] = value; }
        }

        /// <summary>
        /// Read-only: there is no setter, so changes go through Abkuerzung, which writes the same
        /// column.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public string AbkuerzungValue
        {
            get { return GetString(AbkuerzungFieldID); }
        }

        public string Bezeichnung
        {
            get { return GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        [Browsable(false)]
        [HiddenForDataBinding]
        public string BezeichnungValue
        {
            get { return GetString(BezeichnungFieldID); }
        }

        /// <summary>
        /// Hidden from binding yet settable, unlike the read-only ...Value twins.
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
        /// Names the item type, the same type the set's EntityType returns.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(WebshopMengeneinheitenItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Returns an unsaved item holding only WSPath, with the adapter attached.
        /// </summary>
        static public WebshopMengeneinheitenItem Create(IEntityAdapter adapter, string wSPath)
        {
            // The object initializer runs after the constructor, so WSPath is set before Adapter;
            // nothing is stored yet.
            return new WebshopMengeneinheitenItem(wSPath) { Adapter = adapter };
        }

        static public WebshopMengeneinheitenItem Fetch(IEntityAdapter adapter, string wSPath)
        {
            // Default overload: uncommittedSnapshot is false.
            return Fetch(adapter, wSPath, false);
        }

        /// <summary>
        /// The clause uses WSPath only, so the match depends on the exact string passed.
        /// </summary>
        static public WebshopMengeneinheitenItem Fetch(IEntityAdapter adapter, string wSPath, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WSPathFieldID, wSPath);
            return Fetch(adapter, parameters);
        }

        static public WebshopMengeneinheitenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All keyed overloads end here; a caller can also pass a hand-built list with other
            // clauses.
            return adapter.Fetch<WebshopMengeneinheitenItem>(parameters);
        }

        /// <summary>
        /// Deletes by WSPath through a fresh item; returns false when the adapter reports failure.
        /// </summary>
        static public bool Delete(IEntityAdapter adapter, string wSPath)
        {
            // The throwaway item has only WSPath set, with no Timestamp and no Adapter.
            WebshopMengeneinheitenItem entity = new WebshopMengeneinheitenItem(wSPath);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        #region constructors
        public WebshopMengeneinheitenItem()
        {
        }

        public WebshopMengeneinheitenItem(string wSPath)
        {
            // Written through the property, so the key is stored under WSPathFieldID via the
            // indexer.
            this.WSPath = wSPath;
        }

        public WebshopMengeneinheitenItem(WebshopMengeneinheitenItem source)
        {
            Clone(source);
        }
        #endregion

        #region eventing
        #endregion

        #region data operations
        #endregion

        #region constrained data updates
        /// <summary>
        /// Empty, so any child entity passed in leaves this unit row unchanged.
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
    /// Collection of unit of measure rows.
    /// </summary>
    [Serializable]
    public class WebshopMengeneinheitenSet : EntitySet<WebshopMengeneinheitenItem>
    {
        #region entity type
        /// <summary>
        /// Returns the item type, not the set type.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(WebshopMengeneinheitenItem); }
        }
        #endregion

        #region static methods
        static public WebshopMengeneinheitenSet Fetch(IEntityAdapter adapter)
        {
            // Default overload with uncommittedSnapshot false.
            return Fetch(adapter, false);
        }

        /// <summary>
        /// No clause parameters, so all units of measure are loaded.
        /// </summary>
        static public WebshopMengeneinheitenSet Fetch(IEntityAdapter adapter, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            return Fetch(adapter, parameters);
        }

        static public WebshopMengeneinheitenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Typed to the set, so the adapter returns the matching rows as one collection.
            return adapter.Fetch<WebshopMengeneinheitenSet>(parameters);
        }
        #endregion

        #region constructors
        public WebshopMengeneinheitenSet()
        {
        }
        #endregion

        #region query interface
        /// <summary>
        /// Searches the loaded rows only; first row with this WSPath wins.
        /// </summary>
        public WebshopMengeneinheitenItem FindItem(string wSPath)
        {
            // Passes the literal "WSPath", not WSPathFieldID; they hold the same text, so renaming
            // the constant alone would not change this lookup. Example: after a fetch that loaded
            // the paths A and B, FindItem("C") has no row to match.
            return FindFirst("WSPath", wSPath);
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

/*
 * Maps webshop category rows onto a field-indexed entity item, keyed by WSGuid together with
 * Mandant, plus a set type that holds many of them. Each property reads through the base class's
 * typed getters and writes through the indexer using the matching field ID constant. The static
 * Create, Fetch and Delete helpers build query parameters or key-only entities and pass them to
 * the supplied IEntityAdapter. The set fetches all categories of one Mandant and can then pick a
 * single item out of its contents by the same key pair.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    [Serializable]
    public class WebshopKategorienItem : EntityItem
    {
        #region field IDs
        /// <summary>
        /// These constants are the keys for every getter, setter and fetch clause below, so each
        /// must stay equal to its stored field name.
        /// </summary>
        public const string WSGuidFieldID = "WSGuid";
        public const string MandantFieldID = "Mandant";
        public const string BezeichnungFieldID = "Bezeichnung";
        public const string WSGuidParentFieldID = "WSGuidParent";
        public const string EbeneFieldID = "Ebene";
        public const string PositionFieldID = "Position";
        public const string WSIstGeaendertFieldID = "WSIstGeaendert";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region properties
        public string WSGuid
        {
            get { return GetString(WSGuidFieldID); }
            set { this[WSGuidFieldID] = value; }
        }

        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        public string Bezeichnung
        {
            get { return GetString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        /// <summary>
        /// Read through GetNullableString, so an unset parent can surface as null here.
        /// </summary>
        public string WSGuidParent
        {
            get { return GetNullableString(WSGuidParentFieldID); }
            set { this[WSGuidParentFieldID] = value; }
        }

        /// <summary>
        /// Read-only view of the same parent field through GetString, hidden from property grids
        /// and data binding.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public string WSGuidParentValue
        {
            get { return GetString(WSGuidParentFieldID); }
        }

        public int Ebene
        {
            get { return GetInt32(EbeneFieldID); }
            set { this[EbeneFieldID] = value; }
        }

        public int Position
        {
            get { return GetInt32(PositionFieldID); }
            set { this[PositionFieldID] = value; }
        }

        /// <summary>
        /// Stored as a short rather than a bool.
        /// </summary>
        public bool WSIstGeaendert
        {
            // Convert.ToBoolean treats any nonzero value as true, so a stored 1 and a stored -1
            // both read as true.
            get { return Convert.ToBoolean(GetInt16(WSIstGeaendertFieldID)); }
            set
            {
                // Writes -1 for true and 0 for false, so setting true on a row holding 1 changes
                // the stored value to -1 while the getter still reports true.
                if (value)
                    this[WSIstGeaendertFieldID] = (short)-1;
                else
                    this[WSIstGeaendertFieldID] = (short)0;
            }
        }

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
        /// Reports the item type so the adapter can resolve which entity it is handling.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(WebshopKategorienItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Only builds the keyed entity in memory with the adapter attached and makes no adapter
        /// call itself.
        /// </summary>
        static public WebshopKategorienItem Create(IEntityAdapter adapter, string wSGuid, short mandant)
        {
            return new WebshopKategorienItem(wSGuid, mandant) { Adapter = adapter };
        }

        static public WebshopKategorienItem Fetch(IEntityAdapter adapter, string wSGuid, short mandant)
        {
            // Defaults to uncommittedSnapshot false.
            return Fetch(adapter, wSGuid, mandant, false);
        }

        static public WebshopKategorienItem Fetch(IEntityAdapter adapter, string wSGuid, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Both key parts are added as clauses, so the fetch targets one category within one
            // Mandant.
            parameters.AddClauseParameter(WSGuidFieldID, wSGuid);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        static public WebshopKategorienItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<WebshopKategorienItem>(parameters);
        }

        /// <summary>
        /// Builds a key-only entity without fetching it first and reduces the adapter's TryDelete
        /// result to its IsSucceeded flag.
        /// </summary>
        static public bool Delete(IEntityAdapter adapter, string wSGuid, short mandant)
        {
            WebshopKategorienItem entity = new WebshopKategorienItem(wSGuid, mandant);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        #region constructors
        public WebshopKategorienItem()
        {
        }

        public WebshopKategorienItem(string wSGuid, short mandant)
        {
            this.WSGuid = wSGuid;
            this.Mandant = mandant;
        }

        /// <summary>
        /// Copies all field values from the source through the base Clone.
        /// </summary>
        public WebshopKategorienItem(WebshopKategorienItem source)
        {
            Clone(source);
        }
        #endregion

        #region eventing
        #endregion

        #region data operations
        #endregion

        #region constrained data updates
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            // no constraints
        }
        #endregion

        #region data administration
        #endregion
    }

    #region entity set
    [Serializable]
    public class WebshopKategorienSet : EntitySet<WebshopKategorienItem>
    {
        #region entity type
        /// <summary>
        /// Returns the item type, not the set type, so the set is described by the entities it
        /// contains.
        /// </summary>
        public override Type EntityType
        {
            get { return typeof(WebshopKategorienItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Loads every category of one Mandant, with uncommittedSnapshot false.
        /// </summary>
        static public WebshopKategorienSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        static public WebshopKategorienSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Uses a literal that must stay equal to MandantFieldID, since it is not tied to the
            // constant.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        static public WebshopKategorienSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<WebshopKategorienSet>(parameters);
        }
        #endregion

        #region constructors
        public WebshopKategorienSet()
        {
        }
        #endregion

        #region query interface
        /// <summary>
        /// Matches on the in-memory contents through FindFirst with equality predicates on both key
        /// parts; the predicate names are literals that must match WSGuidFieldID and
        /// MandantFieldID.
        /// </summary>
        public WebshopKategorienItem FindItem(string wSGuid, short mandant)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("WSGuid", wSGuid);
            predicates.AddEquals("Mandant", mandant);
            return FindFirst(predicates);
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

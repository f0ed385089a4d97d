/*
 * Maps link rows keyed by PreislistenID, Kundengruppe and Mandant onto typed properties and moves
 * them through an IEntityAdapter passed in with each call. Getters read typed columns and setters
 * index by the field ID constants, so each constant binds a property to its column. The item's
 * Create, Fetch and Delete take the full three-part key. The set loads every link of one Mandant,
 * and its FindItem then searches those loaded rows in memory, so a FindItem call with a Mandant
 * other than the one fetched has no row to match.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Link row between a price list and a customer group, keyed by PreislistenID, Kundengruppe and
    /// Mandant.
    /// </summary>
    [Serializable]
    public class WebshopPreislistenKundengruppenItem : EntityItem
    {
        #region field IDs
        /// <summary>
        /// These strings are the indexer keys for the accessors and the clause names in the keyed
        /// Fetch; changing one moves reads, writes and filtering together.
        /// </summary>
        public const string PreislistenIDFieldID = "PreislistenID";
        public const string KundengruppeFieldID = "Kundengruppe";
        public const string MandantFieldID = "Mandant";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region properties
        /// <summary>
        /// First key part, an int; it, Kundengruppe and Mandant must all be given to address one
        /// row.
        /// </summary>
        public int PreislistenID
        {
            get { return GetInt32(PreislistenIDFieldID); }
            set { this[PreislistenIDFieldID] = value; }
        }

        /// <summary>
        /// String key part read through GetString, with no nullable accessor and no ...Value twin.
        /// </summary>
        public string Kundengruppe
        {
            get { return GetString(KundengruppeFieldID); }
            set { this[KundengruppeFieldID] = value; }
        }

        /// <summary>
        /// Last key part, and the only one the set filters on when fetching.
        /// </summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Hidden from binding but settable, so the row version can be both read and assigned in
        /// code.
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
        public override Type EntityType
        {
            get { return typeof(WebshopPreislistenKundengruppenItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Returns an unsaved item with all three key parts set and the adapter attached.
        /// </summary>
        static public WebshopPreislistenKundengruppenItem Create(IEntityAdapter adapter, int preislistenID, string kundengruppe, short mandant)
        {
            // The object initializer runs after the constructor, so all three key parts are set
            // before Adapter; nothing is stored yet.
            return new WebshopPreislistenKundengruppenItem(preislistenID, kundengruppe, mandant) { Adapter = adapter };
        }

        static public WebshopPreislistenKundengruppenItem Fetch(IEntityAdapter adapter, int preislistenID, string kundengruppe, short mandant)
        {
            // Default overload: uncommittedSnapshot is false.
            return Fetch(adapter, preislistenID, kundengruppe, mandant, false);
        }

        /// <summary>
        /// All three key parts become clause parameters; leaving one out would match more than one
        /// row.
        /// </summary>
        static public WebshopPreislistenKundengruppenItem Fetch(IEntityAdapter adapter, int preislistenID, string kundengruppe, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Example: PreislistenID 5, Kundengruppe "A" and Mandant 1 become three clauses on
            // those columns, which together name one link.
            parameters.AddClauseParameter(PreislistenIDFieldID, preislistenID);
            parameters.AddClauseParameter(KundengruppeFieldID, kundengruppe);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        static public WebshopPreislistenKundengruppenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every keyed overload ends here; a caller's own list can filter on fewer key parts.
            return adapter.Fetch<WebshopPreislistenKundengruppenItem>(parameters);
        }

        /// <summary>
        /// Deletes by the full three-part key through a fresh item; failure returns false.
        /// </summary>
        static public bool Delete(IEntityAdapter adapter, int preislistenID, string kundengruppe, short mandant)
        {
            // The throwaway item has only the three key parts set; Timestamp stays unset and no
            // Adapter is attached.
            WebshopPreislistenKundengruppenItem entity = new WebshopPreislistenKundengruppenItem(preislistenID, kundengruppe, mandant);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        #region constructors
        public WebshopPreislistenKundengruppenItem()
        {
        }

        public WebshopPreislistenKundengruppenItem(int preislistenID, string kundengruppe, short mandant)
        {
            // Each assignment goes through its property, so the keys are stored via the indexer
            // like any other column.
            this.PreislistenID = preislistenID;
            this.Kundengruppe = kundengruppe;
            this.Mandant = mandant;
        }

        public WebshopPreislistenKundengruppenItem(WebshopPreislistenKundengruppenItem source)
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
        /// Empty, so any child entity passed to this hook leaves the link row unchanged.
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
    /// Collection of price list customer group links, loaded per Mandant.
    /// </summary>
    [Serializable]
    public class WebshopPreislistenKundengruppenSet : EntitySet<WebshopPreislistenKundengruppenItem>
    {
        #region entity type
        public override Type EntityType
        {
            get { return typeof(WebshopPreislistenKundengruppenItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Default overload with uncommittedSnapshot false.
        /// </summary>
        static public WebshopPreislistenKundengruppenSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        static public WebshopPreislistenKundengruppenSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Uses the literal "Mandant" instead of the item's MandantFieldID; the text is the
            // same, so renaming only the constant would not change this clause.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        static public WebshopPreislistenKundengruppenSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Typed to the set, so the adapter fills one collection with all matching links.
            return adapter.Fetch<WebshopPreislistenKundengruppenSet>(parameters);
        }
        #endregion

        #region constructors
        public WebshopPreislistenKundengruppenSet()
        {
        }
        #endregion

        #region query interface
        /// <summary>
        /// Searches the loaded rows only; all three key parts must match.
        /// </summary>
        public WebshopPreislistenKundengruppenItem FindItem(int preislistenID, string kundengruppe, short mandant)
        {
            // The property names are literals, not the item's field ID constants, though they hold
            // the same text.
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("PreislistenID", preislistenID);
            predicates.AddEquals("Kundengruppe", kundengruppe);
            predicates.AddEquals("Mandant", mandant);
            // FindFirst returns the first loaded row that meets all three AddEquals predicates at
            // once.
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

/*
 * Maps discount tier rows keyed by PreislistenID, the decimal AbWert and Mandant onto typed
 * properties, and reads, creates and deletes them through an IEntityAdapter passed in with each
 * call. Getters use typed base reads and setters index by the field ID constants; Absolutwert and
 * Prozentualwert each have a nullable property plus a hidden twin on the same column. The item's
 * static methods address one tier by its full key. The set loads every tier of one Mandant, and
 * its FindItem searches only those loaded rows. Nothing here picks the tier an amount falls into:
 * every lookup names AbWert exactly.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Runtime.CompilerServices;
    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>
    /// Discount tier row for a price list, keyed by PreislistenID, AbWert and Mandant.
    /// </summary>
    [Serializable]
    public class WebshopPreislistenRabatteItem : EntityItem
    {
        #region field IDs
        /// <summary>
        /// These strings are indexer keys for the accessors and clause names for the keyed Fetch,
        /// so each ties a property to one column.
        /// </summary>
        public const string PreislistenIDFieldID = "PreislistenID";
        public const string AbWertFieldID = "AbWert";
        public const string MandantFieldID = "Mandant";
        public const string AbsolutwertFieldID = "Absolutwert";
        public const string ProzentualwertFieldID = "Prozentualwert";
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region properties
        /// <summary>
        /// First key part; together with AbWert and Mandant it names one tier.
        /// </summary>
        public int PreislistenID
        {
            get { return GetInt32(PreislistenIDFieldID); }
            set { this[PreislistenIDFieldID] = value; }
        }

        /// <summary>
        /// Decimal key part; lookups compare it for equality, so the value must match the stored
        /// one exactly.
        /// </summary>
        public decimal AbWert
        {
            get { return GetDecimal(AbWertFieldID); }
            set { this[AbWertFieldID] = value; }
        }

        /// <summary>
        /// This key part is shared with the set's Fetch, which filters on Mandant alone.
        /// </summary>
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Nullable amount; AbsolutwertValue reads the same column through GetDecimal for a
        /// non-null form.
        /// </summary>
        public decimal? Absolutwert
        {
            get { return GetNullableDecimal(AbsolutwertFieldID); }
            set { this[AbsolutwertFieldID] = value; }
        }

        /// <summary>
        /// No setter: values are written through Absolutwert, which uses the same column.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public decimal AbsolutwertValue
        {
            get { return GetDecimal(AbsolutwertFieldID); }
        }

        /// <summary>
        /// Nullable percentage; ProzentualwertValue is its non-null twin read through GetDecimal.
        /// </summary>
        public decimal? Prozentualwert
        {
            get { return GetNullableDecimal(ProzentualwertFieldID); }
            set { this[ProzentualwertFieldID] = value; }
        }

        /// <summary>
        /// Read-only twin; writes go through Prozentualwert.
        /// </summary>
        [Browsable(false)]
        [HiddenForDataBinding]
        public decimal ProzentualwertValue
        {
            get { return GetDecimal(ProzentualwertFieldID); }
        }

        /// <summary>
        /// Hidden from binding but settable, unlike the two read-only decimal twins.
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
            get { return typeof(WebshopPreislistenRabatteItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Returns an unsaved tier with the three key parts set and the adapter attached.
        /// </summary>
        static public WebshopPreislistenRabatteItem Create(IEntityAdapter adapter, int preislistenID, decimal abWert, short mandant)
        {
            // The initializer runs after the constructor, so all three key parts are set before
            // Adapter; the tier is not stored yet.
            return new WebshopPreislistenRabatteItem(preislistenID, abWert, mandant) { Adapter = adapter };
        }

        static public WebshopPreislistenRabatteItem Fetch(IEntityAdapter adapter, int preislistenID, decimal abWert, short mandant)
        {
            // Default overload: uncommittedSnapshot is false.
            return Fetch(adapter, preislistenID, abWert, mandant, false);
        }

        /// <summary>
        /// AbWert is part of the clause, so a tier is found only by its exact threshold value.
        /// </summary>
        static public WebshopPreislistenRabatteItem Fetch(IEntityAdapter adapter, int preislistenID, decimal abWert, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(PreislistenIDFieldID, preislistenID);
            // Example: PreislistenID 3, AbWert 100m and Mandant 1 address the tier stored at 100,
            // while AbWert 99.99m could only match a tier stored at 99.99, not the one at 100.
            parameters.AddClauseParameter(AbWertFieldID, abWert);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }

        static public WebshopPreislistenRabatteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // All keyed overloads end here; a caller can also pass a hand-built list with other
            // clauses.
            return adapter.Fetch<WebshopPreislistenRabatteItem>(parameters);
        }

        /// <summary>
        /// Deletes by the three-part key through a fresh item; failure returns false.
        /// </summary>
        static public bool Delete(IEntityAdapter adapter, int preislistenID, decimal abWert, short mandant)
        {
            // Only the key parts are set on this item; Absolutwert, Prozentualwert and Timestamp
            // stay unset, and no Adapter is attached.
            WebshopPreislistenRabatteItem entity = new WebshopPreislistenRabatteItem(preislistenID, abWert, mandant);
            return adapter.TryDelete(entity).IsSucceeded;
        }
        #endregion

        #region constructors
        public WebshopPreislistenRabatteItem()
        {
        }

        public WebshopPreislistenRabatteItem(int preislistenID, decimal abWert, short mandant)
        {
            this.PreislistenID = preislistenID;
            // AbWert goes through its property, so the decimal is stored via the indexer under
            // AbWertFieldID.
            this.AbWert = abWert;
            this.Mandant = mandant;
        }

        public WebshopPreislistenRabatteItem(WebshopPreislistenRabatteItem source)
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
        /// Empty, so any child entity passed in leaves this tier unchanged.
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
    /// Collection of discount tier rows, loaded per Mandant.
    /// </summary>
    [Serializable]
    public class WebshopPreislistenRabatteSet : EntitySet<WebshopPreislistenRabatteItem>
    {
        #region entity type
        public override Type EntityType
        {
            get { return typeof(WebshopPreislistenRabatteItem); }
        }
        #endregion

        #region static methods
        /// <summary>
        /// Default overload with uncommittedSnapshot false.
        /// </summary>
        static public WebshopPreislistenRabatteSet Fetch(IEntityAdapter adapter, short mandant)
        {
            return Fetch(adapter, mandant, false);
        }

        static public WebshopPreislistenRabatteSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // Only Mandant is filtered, so the tiers of every price list under that Mandant are
            // loaded together; FindItem then narrows them down in memory.
            parameters.AddClauseParameter("Mandant", mandant);
            return Fetch(adapter, parameters);
        }

        static public WebshopPreislistenRabatteSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Typed to the set, so the adapter returns all matching tiers as one collection.
            return adapter.Fetch<WebshopPreislistenRabatteSet>(parameters);
        }
        #endregion

        #region constructors
        public WebshopPreislistenRabatteSet()
        {
        }
        #endregion

        #region query interface
        /// <summary>
        /// Searches the loaded rows only; all three key parts, including the decimal AbWert, must
        /// be equal.
        /// </summary>
        public WebshopPreislistenRabatteItem FindItem(int preislistenID, decimal abWert, short mandant)
        {
            PredicatePropertyCollection predicates = new PredicatePropertyCollection();
            predicates.AddEquals("PreislistenID", preislistenID);
            // The literal names carry the same text as the item's field ID constants; AbWert is
            // compared with the decimal argument as given, without rounding.
            predicates.AddEquals("AbWert", abWert);
            predicates.AddEquals("Mandant", mandant);
            // Returns the first loaded tier that meets all three predicates; a tier under a
            // Mandant other than the one fetched has no row to match.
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

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;

    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value object of an entity (Woche, Mandant).</summary>
    [Serializable]
    public class LiquiditaetsInfoItem : EntityItem
    {
        #region Constants
        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string WocheFieldID = "Woche";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string In1FieldID = "In1";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string In2FieldID = "In2";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string In3FieldID = "In3";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string In4FieldID = "In4";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string In5FieldID = "In5";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string In6FieldID = "In6";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out1FieldID = "Out1";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out2FieldID = "Out2";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out3FieldID = "Out3";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out4FieldID = "Out4";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out5FieldID = "Out5";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out6FieldID = "Out6";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out7FieldID = "Out7";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out8FieldID = "Out8";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out9FieldID = "Out9";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string Out10FieldID = "Out10";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        /// <summary>Initializes a new instance of the LiquiditaetsInfoItem class beeing added to a set.</summary>
        public LiquiditaetsInfoItem()
        {
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoItem class with primary key values.</summary>
        /// <param name="woche">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        public LiquiditaetsInfoItem(int woche, short mandant)
        {
            // Key fields go through the same indexer as every other field, so the key is held in
            // the field store under the names the adapter queries on.
            this.Woche = woche;
            this.Mandant = mandant;
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoItem class with an existing item instance.</summary>
        /// <param name="source">Contains the data to be copied.</param>
        public LiquiditaetsInfoItem(LiquiditaetsInfoItem source)
        {
            // The copy takes its field values from source through the base class rather than
            // through the typed setters.
            base.Clone(source);
        }
        #endregion

        #region EntityItem properties
        /// <summary>Gets or sets a value for the Woche field.</summary>
        public int Woche
        {
            // Every accessor reads and writes by the field ID constant, so a constant's string
            // value must stay equal to the field name the adapter and the set predicates use.
            [DebuggerStepThrough]
            get { return base.GetInt32(WocheFieldID); }
            [DebuggerStepThrough]
            set { base[WocheFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Mandant field.</summary>
        public short Mandant
        {
            [DebuggerStepThrough]
            get { return base.GetInt16(MandantFieldID); }
            [DebuggerStepThrough]
            set { base[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the In1 field.</summary>
        public decimal In1
        {
            // The In and Out amounts are decimal to avoid binary rounding; there is no sum or
            // check across them here, so any total is computed by the caller.
            [DebuggerStepThrough]
            get { return base.GetDecimal(In1FieldID); }
            [DebuggerStepThrough]
            set { base[In1FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the In2 field.</summary>
        public decimal In2
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(In2FieldID); }
            [DebuggerStepThrough]
            set { base[In2FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the In3 field.</summary>
        public decimal In3
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(In3FieldID); }
            [DebuggerStepThrough]
            set { base[In3FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the In4 field.</summary>
        public decimal In4
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(In4FieldID); }
            [DebuggerStepThrough]
            set { base[In4FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the In5 field.</summary>
        public decimal In5
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(In5FieldID); }
            [DebuggerStepThrough]
            set { base[In5FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the In6 field.</summary>
        public decimal In6
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(In6FieldID); }
            [DebuggerStepThrough]
            set { base[In6FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out1 field.</summary>
        public decimal Out1
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out1FieldID); }
            [DebuggerStepThrough]
            set { base[Out1FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out2 field.</summary>
        public decimal Out2
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out2FieldID); }
            [DebuggerStepThrough]
            set { base[Out2FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out3 field.</summary>
        public decimal Out3
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out3FieldID); }
            [DebuggerStepThrough]
            set { base[Out3FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out4 field.</summary>
        public decimal Out4
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out4FieldID); }
            [DebuggerStepThrough]
            set { base[Out4FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out5 field.</summary>
        public decimal Out5
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out5FieldID); }
            [DebuggerStepThrough]
            set { base[Out5FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out6 field.</summary>
        public decimal Out6
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out6FieldID); }
            [DebuggerStepThrough]
            set { base[Out6FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out7 field.</summary>
        public decimal Out7
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out7FieldID); }
            [DebuggerStepThrough]
            set { base[Out7FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out8 field.</summary>
        public decimal Out8
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out8FieldID); }
            [DebuggerStepThrough]
            set { base[Out8FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out9 field.</summary>
        public decimal Out9
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out9FieldID); }
            [DebuggerStepThrough]
            set { base[Out9FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Out10 field.</summary>
        public decimal Out10
        {
            [DebuggerStepThrough]
            get { return base.GetDecimal(Out10FieldID); }
            [DebuggerStepThrough]
            set { base[Out10FieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Timestamp field.</summary>
        /// <value>Is a BLOB indicates changes to the entity item.</value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Timestamp is a byte array holding the row's change marker. It is hidden from binding
            // and the designer so that user interfaces do not show or edit it.
            [DebuggerStepThrough]
            get { return base.GetBytes(TimestampFieldID); }
            [DebuggerStepThrough]
            set { base[TimestampFieldID] = value; }
        }
        #endregion

        #region EntityItem members
        /// <summary>The type for this item as referenced in the data dictionary directory.</summary>
        /// <returns>Returns the type instance.</returns>
        public override Type EntityType
        {
            // EntityType returns this class itself; the matching set returns the same type, which
            // ties the item and the set together.
            [DebuggerStepThrough]
            get { return typeof(LiquiditaetsInfoItem); }
        }

        /// <summary>Factory method creating a new instance corresponding to the EntityType member.</summary>
        public static LiquiditaetsInfoItem Create(IEntityAdapter adapter, int woche, short mandant)
        {
            // The adapter is assigned in the object initializer, after the constructor has set the
            // key. The new item is only built here and is not stored by this method.
            return new LiquiditaetsInfoItem(woche, mandant) { Adapter = adapter };
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="woche">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoItem Fetch(IEntityAdapter adapter, int woche, short mandant)
        {
            // The short overload always reads without the uncommitted snapshot; pass true to the
            // longer overload to see rows written earlier in the same transaction.
            return Fetch(adapter, woche, mandant, false);
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="woche">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoItem Fetch(IEntityAdapter adapter, int woche, short mandant, bool uncommittedSnapshot)
        {
            // Both key parts must be added as clause parameters. If either is left out, the
            // predicate no longer names a single row.
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(WocheFieldID, woche);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            // This goes through the QueryParameterList overload, so callers with their own
            // predicates reach the adapter by the same single path.
            return LiquiditaetsInfoItem.Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Data Adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new instance.</returns>
        public static LiquiditaetsInfoItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LiquiditaetsInfoItem>(parameters);
        }

        /// <summary>An easy delete using a compatible Adapter instance.</summary>
        /// <param name="adapter">Adapter instance.</param>
        /// <param name="woche">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <returns>Returns true on success otherwise the transaction produced an error.</returns>
        public static bool Delete(IEntityAdapter adapter, int woche, short mandant)
        {
            // The item used for the delete carries only the key; its Timestamp and amount fields
            // stay unset.
            LiquiditaetsInfoItem q = new LiquiditaetsInfoItem(woche, mandant);
            // TryDelete reports a failure through the status object rather than by throwing, so a
            // failed delete becomes a plain false here.
            var result = adapter.TryDelete(q);

            return result.IsSucceeded;
        }

        /// <summary>Optional override for entity update.</summary>
        /// <param name="childEntity">Is the child entity.</param>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;

    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value object of an entity (Mandant, Zahlungsrichtung, Position).</summary>
    [Serializable]
    public class LiquiditaetsInfoPlanungItem : EntityItem
    {
        #region Constants
        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string ZahlungsrichtungFieldID = "Zahlungsrichtung";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string PositionFieldID = "Position";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string BezeichnungFieldID = "Bezeichnung";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string DatengrundlageFieldID = "Datengrundlage";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string VorzeichentauschFieldID = "Vorzeichentausch";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        /// <summary>Initializes a new instance of the LiquiditaetsInfoPlanungItem class beeing added to a set.</summary>
        public LiquiditaetsInfoPlanungItem()
        {
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoPlanungItem class with primary key values.</summary>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        public LiquiditaetsInfoPlanungItem(short mandant, short zahlungsrichtung, int position)
        {
            // The three key parts (Mandant, Zahlungsrichtung, Position) together name one planning
            // position.
            this.Mandant = mandant;
            this.Zahlungsrichtung = zahlungsrichtung;
            this.Position = position;
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoPlanungItem class with an existing item instance.</summary>
        /// <param name="source">Contains the data to be copied.</param>
        public LiquiditaetsInfoPlanungItem(LiquiditaetsInfoPlanungItem source)
        {
            // The copy constructor copies every field from source through the base class.
            base.Clone(source);
        }
        #endregion

        #region EntityItem properties
        /// <summary>Gets or sets a value for the Mandant field.</summary>
        public short Mandant
        {
            [DebuggerStepThrough]
            get { return base.GetInt16(MandantFieldID); }
            [DebuggerStepThrough]
            set { base[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Zahlungsrichtung field.</summary>
        public short Zahlungsrichtung
        {
            [DebuggerStepThrough]
            get { return base.GetInt16(ZahlungsrichtungFieldID); }
            [DebuggerStepThrough]
            set { base[ZahlungsrichtungFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Position field.</summary>
        public int Position
        {
            [DebuggerStepThrough]
            get { return base.GetInt32(PositionFieldID); }
            [DebuggerStepThrough]
            set { base[PositionFieldID] = value; }
        }

		/// <summary>Gets or sets a value for the Bezeichnung field.</summary>
        public string Bezeichnung
        {
            // Bezeichnung can be null. Use BezeichnungValue where a plain string without null is
            // wanted.
            [DebuggerStepThrough]
            get { return base.GetNullableString(BezeichnungFieldID); }
            [DebuggerStepThrough]
            set { base[BezeichnungFieldID] = value; }
        }

        /// <summary>Gets a value for the Bezeichnung field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string BezeichnungValue
        {
            // This reads the same field with GetString instead of GetNullableString. It has no
            // setter; writes go through Bezeichnung.
            [DebuggerStepThrough]
            get { return base.GetString(BezeichnungFieldID); }
        }

        /// <summary>Gets or sets a value for the Datengrundlage field.</summary>
        public short? Datengrundlage
        {
            // Datengrundlage is nullable; a null here means the field holds no value.
            [DebuggerStepThrough]
            get { return base.GetNullableInt16(DatengrundlageFieldID); }
            [DebuggerStepThrough]
            set { base[DatengrundlageFieldID] = value; }
        }

        /// <summary>Gets a value for the Datengrundlage field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public short DatengrundlageValue
        {
            // DatengrundlageValue reads the field as a plain short, with no null, for code that
            // cannot handle short?.
            [DebuggerStepThrough]
            get { return base.GetInt16(DatengrundlageFieldID); }
        }

        /// <summary>Gets or sets a value for the Vorzeichentausch field.</summary>
        public bool Vorzeichentausch
        {
            // The getter reads any stored value other than zero as true.
            [DebuggerStepThrough]
            get { return Convert.ToBoolean(base.GetInt16(VorzeichentauschFieldID)); }
            [DebuggerStepThrough]
            set
            {
                // True is stored as -1 and false as 0, the same encoding as the flags in
                // LiquiditaetsInfoOptionenItem.
                if (value) base[VorzeichentauschFieldID] = (short)-1;
                else
                    base[VorzeichentauschFieldID] = (short)0;
            }
        }

        /// <summary>Gets or sets a value for the Timestamp field.</summary>
        /// <value>Is a BLOB indicates changes to the entity item.</value>
        [HiddenForDataBinding]
        [Browsable(false)]
        public byte[] Timestamp
        {
            // Timestamp is hidden from binding and the designer so that user interfaces do not
            // show or edit the change marker.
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
            [DebuggerStepThrough]
            get { return typeof(LiquiditaetsInfoPlanungItem); }
        }

        /// <summary>Factory method creating a new instance corresponding to the EntityType member.</summary>
        public static LiquiditaetsInfoPlanungItem Create(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position)
        {
            // The adapter is attached after the key is set; the item is not stored by this call.
            return new LiquiditaetsInfoPlanungItem(mandant, zahlungsrichtung, position) { Adapter = adapter };
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoPlanungItem Fetch(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position)
        {
            // This overload never uses the uncommitted snapshot.
            return Fetch(adapter, mandant, zahlungsrichtung, position, false);
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoPlanungItem Fetch(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts are required; with fewer, the predicate could match several
            // positions.
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ZahlungsrichtungFieldID, zahlungsrichtung);
            parameters.AddClauseParameter(PositionFieldID, position);

            // The call is routed through the QueryParameterList overload, the single point where
            // the adapter is called.
            return LiquiditaetsInfoPlanungItem.Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Data Adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new instance.</returns>
        public static LiquiditaetsInfoPlanungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LiquiditaetsInfoPlanungItem>(parameters);
        }

        /// <summary>An easy delete using a compatible Adapter instance.</summary>
        /// <param name="adapter">Adapter instance.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <returns>Returns true on success otherwise the transaction produced an error.</returns>
        public static bool Delete(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position)
        {
            // The delete target carries only the key fields.
            LiquiditaetsInfoPlanungItem q = new LiquiditaetsInfoPlanungItem(mandant, zahlungsrichtung, position);
            // TryDelete reports a failure as a status rather than throwing, so a failed delete
            // shows up here only as false.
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

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;

    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value object of an entity (Mandant, Zahlungsrichtung, Position, KontoVon).</summary>
    [Serializable]
    public class LiquiditaetsInfoPlanungKontenItem : EntityItem
    {
        #region Constants
        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string ZahlungsrichtungFieldID = "Zahlungsrichtung";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string PositionFieldID = "Position";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string KontoVonFieldID = "KontoVon";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string KontoBisFieldID = "KontoBis";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string StichtagFieldID = "Stichtag";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        /// <summary>Initializes a new instance of the LiquiditaetsInfoPlanungKontenItem class beeing added to a set.</summary>
        public LiquiditaetsInfoPlanungKontenItem()
        {
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoPlanungKontenItem class with primary key values.</summary>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <param name="kontoVon">Contains the primary key.</param>
        public LiquiditaetsInfoPlanungKontenItem(short mandant, short zahlungsrichtung, int position, string kontoVon)
        {
            // KontoVon is part of the key, so one position can hold several account ranges, each
            // set apart by its start account.
            this.Mandant = mandant;
            this.Zahlungsrichtung = zahlungsrichtung;
            this.Position = position;
            this.KontoVon = kontoVon;
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoPlanungKontenItem class with an existing item instance.</summary>
        /// <param name="source">Contains the data to be copied.</param>
        public LiquiditaetsInfoPlanungKontenItem(LiquiditaetsInfoPlanungKontenItem source)
        {
            // The copy constructor copies every field from source, including Timestamp, through
            // the base class.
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

        /// <summary>Gets or sets a value for the KontoVon field.</summary>
        public string KontoVon
        {
            // KontoVon is read with GetString, unlike KontoBis, because as a key part it is
            // expected to be present.
            [DebuggerStepThrough]
            get { return base.GetString(KontoVonFieldID); }
            [DebuggerStepThrough]
            set { base[KontoVonFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the KontoBis field.</summary>
        public string KontoBis
        {
            // KontoBis can be null. Nothing here checks that KontoVon is not greater than
            // KontoBis, or how the range is to be read when KontoBis is null.
            [DebuggerStepThrough]
            get { return base.GetNullableString(KontoBisFieldID); }
            [DebuggerStepThrough]
            set { base[KontoBisFieldID] = value; }
        }

        /// <summary>Gets a value for the KontoBis field.</summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string KontoBisValue
        {
            // This reads the same field with GetString instead of GetNullableString; there is no
            // setter.
            [DebuggerStepThrough]
            get { return base.GetString(KontoBisFieldID); }
        }

        /// <summary>Gets or sets a value for the Stichtag field.</summary>
        public short Stichtag
        {
            // Stichtag is a plain short with no range check here.
            [DebuggerStepThrough]
            get { return base.GetInt16(StichtagFieldID); }
            [DebuggerStepThrough]
            set { base[StichtagFieldID] = value; }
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
            get { return typeof(LiquiditaetsInfoPlanungKontenItem); }
        }

        /// <summary>Factory method creating a new instance corresponding to the EntityType member.</summary>
        public static LiquiditaetsInfoPlanungKontenItem Create(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position, string kontoVon)
        {
            // The adapter is attached after the four key fields are set; the item is not stored by
            // this call.
            return new LiquiditaetsInfoPlanungKontenItem(mandant, zahlungsrichtung, position, kontoVon) { Adapter = adapter };
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <param name="kontoVon">Contains the primary key.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoPlanungKontenItem Fetch(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position, string kontoVon)
        {
            // This overload never uses the uncommitted snapshot.
            return Fetch(adapter, mandant, zahlungsrichtung, position, kontoVon, false);
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <param name="kontoVon">Contains the primary key.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoPlanungKontenItem Fetch(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position, string kontoVon, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All four key parts must be given; without KontoVon the predicate would match every
            // range of the position.
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(ZahlungsrichtungFieldID, zahlungsrichtung);
            parameters.AddClauseParameter(PositionFieldID, position);
            parameters.AddClauseParameter(KontoVonFieldID, kontoVon);

            // The call is routed through the QueryParameterList overload, the single point where
            // the adapter is called.
            return LiquiditaetsInfoPlanungKontenItem.Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Data Adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new instance.</returns>
        public static LiquiditaetsInfoPlanungKontenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LiquiditaetsInfoPlanungKontenItem>(parameters);
        }

        /// <summary>An easy delete using a compatible Adapter instance.</summary>
        /// <param name="adapter">Adapter instance.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="zahlungsrichtung">Contains the primary key.</param>
        /// <param name="position">Contains the primary key.</param>
        /// <param name="kontoVon">Contains the primary key.</param>
        /// <returns>Returns true on success otherwise the transaction produced an error.</returns>
        public static bool Delete(IEntityAdapter adapter, short mandant, short zahlungsrichtung, int position, string kontoVon)
        {
            // The delete target carries only the four key fields, so exactly one account range is
            // addressed.
            LiquiditaetsInfoPlanungKontenItem q = new LiquiditaetsInfoPlanungKontenItem(mandant, zahlungsrichtung, position, kontoVon);
            // A failed delete comes back as a status rather than an exception, and the caller only
            // sees false.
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

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using System.Diagnostics;

    using Renlarex.Core.ComponentModel;
    using Renlarex.OfficeLine.Data;

    /// <summary>Value object of an entity (Typ, Schluessel, Mandant).</summary>
    [Serializable]
    public class LiquiditaetsInfoOptionenItem : EntityItem
    {
        #region Constants
        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string TypFieldID = "Typ";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string SchluesselFieldID = "Schluessel";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string MandantFieldID = "Mandant";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string IstSaldoFieldID = "IstSaldo";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string IstScheckumlaufFieldID = "IstScheckumlauf";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string IstGeldtransitFieldID = "IstGeldtransit";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string IstKreditlinieFieldID = "IstKreditlinie";

        /// <summary>Holds the static identifier for the specified field.</summary>
        public const string TimestampFieldID = "Timestamp";
        #endregion

        #region Constructors
        /// <summary>Initializes a new instance of the LiquiditaetsInfoOptionenItem class beeing added to a set.</summary>
        public LiquiditaetsInfoOptionenItem()
        {
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoOptionenItem class with primary key values.</summary>
        /// <param name="typ">Contains the primary key.</param>
        /// <param name="schluessel">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        public LiquiditaetsInfoOptionenItem(short typ, string schluessel, short mandant)
        {
            // The key fields are set in the same order as the type's key (Typ, Schluessel,
            // Mandant); all three together name the row.
            this.Typ = typ;
            this.Schluessel = schluessel;
            this.Mandant = mandant;
        }

        /// <summary>Initializes a new instance of the LiquiditaetsInfoOptionenItem class with an existing item instance.</summary>
        /// <param name="source">Contains the data to be copied.</param>
        public LiquiditaetsInfoOptionenItem(LiquiditaetsInfoOptionenItem source)
        {
            // The copy constructor copies every field from source, including Timestamp, through
            // the base class.
            base.Clone(source);
        }
        #endregion

        #region EntityItem properties
        /// <summary>Gets or sets a value for the Typ field.</summary>
        public short Typ
        {
            [DebuggerStepThrough]
            get { return base.GetInt16(TypFieldID); }
            [DebuggerStepThrough]
            set { base[TypFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Schluessel field.</summary>
        public string Schluessel
        {
            [DebuggerStepThrough]
            get { return base.GetString(SchluesselFieldID); }
            [DebuggerStepThrough]
            set { base[SchluesselFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the Mandant field.</summary>
        public short Mandant
        {
            [DebuggerStepThrough]
            get { return base.GetInt16(MandantFieldID); }
            [DebuggerStepThrough]
            set { base[MandantFieldID] = value; }
        }

        /// <summary>Gets or sets a value for the IstSaldo field.</summary>
        public bool IstSaldo
        {
            // Convert.ToBoolean turns any stored value other than zero into true, so a stored 1
            // and a stored -1 both read as true.
            [DebuggerStepThrough]
            get { return Convert.ToBoolean(base.GetInt16(IstSaldoFieldID)); }
            [DebuggerStepThrough]
            set
            {
                // True is always written as -1 and false as 0. A value written elsewhere as 1
                // still reads as true, but after it is written through here it comes back as -1.
                if (value) base[IstSaldoFieldID] = (short)-1;
                else
                    base[IstSaldoFieldID] = (short)0;
            }
        }

        /// <summary>Gets or sets a value for the IstScheckumlauf field.</summary>
        public bool IstScheckumlauf
        {
            [DebuggerStepThrough]
            get { return Convert.ToBoolean(base.GetInt16(IstScheckumlaufFieldID)); }
            [DebuggerStepThrough]
            set
            {
                // The same -1/0 encoding is used as for IstSaldo, so all four flags can be
                // compared with each other directly in storage.
                if (value) base[IstScheckumlaufFieldID] = (short)-1;
                else
                    base[IstScheckumlaufFieldID] = (short)0;
            }
        }

        /// <summary>Gets or sets a value for the IstGeldtransit field.</summary>
        public bool IstGeldtransit
        {
            [DebuggerStepThrough]
            get { return Convert.ToBoolean(base.GetInt16(IstGeldtransitFieldID)); }
            [DebuggerStepThrough]
            set
            {
                // The flag is written as -1 for true and 0 for false; the getter reads anything
                // other than zero as true.
                if (value) base[IstGeldtransitFieldID] = (short)-1;
                else
                    base[IstGeldtransitFieldID] = (short)0;
            }
        }

        /// <summary>Gets or sets a value for the IstKreditlinie field.</summary>
        public bool IstKreditlinie
        {
            [DebuggerStepThrough]
            get { return Convert.ToBoolean(base.GetInt16(IstKreditlinieFieldID)); }
            [DebuggerStepThrough]
            set
            {
                // The flag is written as -1 for true and 0 for false; the getter reads anything
                // other than zero as true.
                if (value) base[IstKreditlinieFieldID] = (short)-1;
                else
                    base[IstKreditlinieFieldID] = (short)0;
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
            get { return typeof(LiquiditaetsInfoOptionenItem); }
        }

        /// <summary>Factory method creating a new instance corresponding to the EntityType member.</summary>
        public static LiquiditaetsInfoOptionenItem Create(IEntityAdapter adapter, short typ, string schluessel, short mandant)
        {
            // The adapter is assigned after the key-setting constructor has run; the item is not
            // stored by this call.
            return new LiquiditaetsInfoOptionenItem(typ, schluessel, mandant) { Adapter = adapter };
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="typ">Contains the primary key.</param>
        /// <param name="schluessel">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoOptionenItem Fetch(IEntityAdapter adapter, short typ, string schluessel, short mandant)
        {
            // This overload always reads without the uncommitted snapshot.
            return Fetch(adapter, typ, schluessel, mandant, false);
        }

        /// <summary>A factory method wrapping the Fetch method.</summary>
        /// <param name="adapter">Is the data access adapter this item was fetched from.</param>
        /// <param name="typ">Contains the primary key.</param>
        /// <param name="schluessel">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <param name="uncommittedSnapshot">Indicates whether a transaction visible snapshot shall be considered.</param>
        /// <returns>Returns a new instance of this item type.</returns>
        public static LiquiditaetsInfoOptionenItem Fetch(IEntityAdapter adapter, short typ, string schluessel, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();

            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts go into the predicate; leaving out Schluessel would widen the
            // match beyond a single row.
            parameters.AddClauseParameter(TypFieldID, typ);
            parameters.AddClauseParameter(SchluesselFieldID, schluessel);
            parameters.AddClauseParameter(MandantFieldID, mandant);

            return LiquiditaetsInfoOptionenItem.Fetch(adapter, parameters);
        }

        /// <summary>Is a profiled interface to the data access provider.</summary>
        /// <param name="adapter">Data Adapter.</param>
        /// <param name="parameters">Contains the predicate fields.</param>
        /// <returns>Returns a new instance.</returns>
        public static LiquiditaetsInfoOptionenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Every single-item fetch passes through here, which is the one place the adapter is
            // called.
            return adapter.Fetch<LiquiditaetsInfoOptionenItem>(parameters);
        }

        /// <summary>An easy delete using a compatible Adapter instance.</summary>
        /// <param name="adapter">Adapter instance.</param>
        /// <param name="typ">Contains the primary key.</param>
        /// <param name="schluessel">Contains the primary key.</param>
        /// <param name="mandant">Contains the primary key.</param>
        /// <returns>Returns true on success otherwise the transaction produced an error.</returns>
        public static bool Delete(IEntityAdapter adapter, short typ, string schluessel, short mandant)
        {
            // The delete target carries only the three key values.
            LiquiditaetsInfoOptionenItem q = new LiquiditaetsInfoOptionenItem(typ, schluessel, mandant);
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

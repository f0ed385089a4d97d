/*
 * Maps one Belegnachweise record onto an EntityItem: properties read through typed base getters
 * and write through the base indexer, keyed by the FieldID constants. Mandant, Nummernkreis and
 * Jahr form the key taken by the constructor, Create, the keyed Fetch and Delete, always in the
 * order mandant, nummernkreis, jahr. BelegNummer and Seite are nullable columns, each with a
 * ...Value twin that reads the same column as a plain number. The static methods hand the key to
 * an IEntityAdapter for loading or deleting.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Encapsulates access to Belegnachweise entity records
    /// </summary>
    [Serializable()]
    public class BelegnachweiseItem : EntityItem
    {
        #region Class constants

        /// <summary>
        /// The constants are listed in a different order from the key parameters, which all run
        /// mandant, nummernkreis, jahr, so match arguments by name rather than by this list.
        /// </summary>
        public const string NummernkreisFieldID  = "Nummernkreis";
        public const string JahrFieldID          = "Jahr";
        public const string MandantFieldID       = "Mandant";
        public const string BelegNummerFieldID   = "BelegNummer";
        public const string SeiteFieldID         = "Seite";
        public const string TimestampFieldID     = "Timestamp";

        #endregion

        #region Constructors/destructors

        /// <summary>
        /// Default initialization constructor
        /// </summary>
        public BelegnachweiseItem() : base() {}

        /// <summary>
        /// Initialization constructor
        /// </summary>
        public BelegnachweiseItem(short mandant, 
            string nummernkreis, 
            short jahr)
        {
            // Sets only the three key columns; BelegNummer, Seite and Timestamp are left as the
            // base class has them.
            this.Mandant = mandant;
            this.Nummernkreis = nummernkreis;
            this.Jahr = jahr;
        }

        /// <summary>
        /// Copy constructor
        /// </summary>
        public BelegnachweiseItem(BelegnachweiseItem source) : base()
        {
            base.Clone(source);
        }

        #endregion

        #region Public properties

        public string Nummernkreis
        {
            get { return this.GetString(NummernkreisFieldID); }
            set { this[NummernkreisFieldID] = value; }
        }

        public short Jahr
        {
            get { return this.GetInt16(JahrFieldID); }
            set { this[JahrFieldID] = value; }
        }

        public short Mandant
        {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// An Int32 column that may be null. GetNullableInt32 passes the null through, while
        /// BelegNummerValue reads the same column through GetInt32.
        /// </summary>
        public Int32? BelegNummer
        {
            get { return this.GetNullableInt32(BelegNummerFieldID); }
            set { this[BelegNummerFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when BelegNummer property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public Int32 BelegNummerValue
        {
            get { return this.GetInt32(BelegNummerFieldID); }
        }

        /// <summary>
        /// Nullable short; SeiteValue is the non-nullable reading of the same column.
        /// </summary>
        public short? Seite
        {
            get { return this.GetNullableInt16(SeiteFieldID); }
            set { this[SeiteFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when Seite property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short SeiteValue
        {
            get { return this.GetInt16(SeiteFieldID); }
        }

        [HiddenForDataBinding()]
        [Browsable(false)]
        public byte[] Timestamp
        {
            get { return this.GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }
        
        /// <summary>
        /// Retrieves the entity type record to which this item record corresponds
        /// </summary>
        public override System.Type EntityType
        {
            get { return typeof(BelegnachweiseItem); }
        }

        #endregion

        #region Static methods

        /// <summary>
        /// Builds the item in memory and attaches the adapter in the object initializer; no adapter
        /// method is called.
        /// </summary>
        public static BelegnachweiseItem Create(IEntityAdapter adapter,
            short mandant, 
            string nummernkreis, 
            short jahr)
        {
            return new BelegnachweiseItem(mandant, 
                nummernkreis, 
                jahr) {Adapter = adapter};
        }

        public static BelegnachweiseItem Fetch(IEntityAdapter adapter,
            short mandant, 
            string nummernkreis, 
            short jahr)
        {
            return BelegnachweiseItem.Fetch(adapter, mandant, nummernkreis, jahr, false);
        }

        public static BelegnachweiseItem Fetch(IEntityAdapter adapter,
            short mandant, 
            string nummernkreis, 
            short jahr,
            bool uncommittedSnapshot)
        {
            // Clause parameters are added in key order Mandant, Nummernkreis, Jahr, each named by
            // its FieldID constant, and the snapshot flag travels on the same list.
            QueryParameterList lookupParms = new QueryParameterList();
            lookupParms.UncommittedSnapshot = uncommittedSnapshot; 
            lookupParms.AddClauseParameter(BelegnachweiseItem.MandantFieldID, mandant);
            lookupParms.AddClauseParameter(BelegnachweiseItem.NummernkreisFieldID, nummernkreis);
            lookupParms.AddClauseParameter(BelegnachweiseItem.JahrFieldID, jahr);
            return BelegnachweiseItem.Fetch(adapter, lookupParms);
        }
        
        public static BelegnachweiseItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The single point where these Fetch overloads reach the adapter.
            return adapter.Fetch<BelegnachweiseItem>(parameters);
        }

        public static bool Delete(IEntityAdapter adapter,
            short mandant, 
            string nummernkreis, 
            short jahr)
        {
            // An item holding just the key identifies the row for TryDelete, so it needs no
            // Adapter of its own.
            BelegnachweiseItem deleteItem = new BelegnachweiseItem(mandant,
                nummernkreis, 
                jahr);
            // Only the IsSucceeded flag of the TryDelete result is handed back.
            return adapter.TryDelete(deleteItem).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// No-op when called with a child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

    }
}

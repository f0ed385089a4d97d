/*
 * Maps one Bewertungssaetze record onto an EntityItem whose properties read through typed base
 * getters and write through the base indexer, keyed by the FieldID constants. Mandant and Kennung
 * form the key taken by the constructor, Create, the keyed Fetch and Delete. Bezeichnung,
 * Prozentsatz and ProzentsatzInventur may be null, and each has a read-only ...Value twin that
 * reads the same column through a non-nullable getter. The static methods hand either a key-filled
 * QueryParameterList or a key-only item to an IEntityAdapter.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Encapsulates access to Bewertungssaetze entity records
    /// </summary>
    [Serializable()]
    public class BewertungssaetzeItem : EntityItem
    {
        #region Class constants

        /// <summary>
        /// Each constant names the stored field, and for the two key columns it is also the clause
        /// parameter name in Fetch.
        /// </summary>
        public const string MandantFieldID             = "Mandant";
        public const string KennungFieldID             = "Kennung";
        public const string BezeichnungFieldID         = "Bezeichnung";
        public const string ProzentsatzFieldID         = "Prozentsatz";
        public const string ProzentsatzInventurFieldID = "ProzentsatzInventur";
        public const string TimestampFieldID           = "Timestamp";

        #endregion

        #region Constructors/destructors

        /// <summary>
        /// Default initialization constructor
        /// </summary>
        public BewertungssaetzeItem() : base() {}

        /// <summary>
        /// Initialization constructor
        /// </summary>
        public BewertungssaetzeItem(short mandant, 
            string kennung)
        {
            // Sets only the two key columns; the rest stay as the base class has them.
            this.Mandant = mandant;
            this.Kennung = kennung;
        }

        /// <summary>
        /// Copy constructor
        /// </summary>
        public BewertungssaetzeItem(BewertungssaetzeItem source) : base()
        {
            base.Clone(source);
        }

        #endregion

        #region Public properties

        public short Mandant
        {
            get { return this.GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        /// <summary>
        /// Read with the non-nullable GetString, like the other key column reads in these items.
        /// </summary>
        public string Kennung
        {
            get { return this.GetString(KennungFieldID); }
            set { this[KennungFieldID] = value; }
        }



        public string Bezeichnung
        {
            get { return this.GetNullableString(BezeichnungFieldID); }
            set { this[BezeichnungFieldID] = value; }
        }

        /// <summary>
        /// Returns string.Empty when Bezeichnung property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string BezeichnungValue
        {
            get { return this.GetString(BezeichnungFieldID); }
        }

        /// <summary>
        /// Nullable decimal: null passes through GetNullableDecimal here, while ProzentsatzValue
        /// reads the same column through GetDecimal.
        /// </summary>
        public decimal? Prozentsatz
        {
            get { return this.GetNullableDecimal(ProzentsatzFieldID); }
            set { this[ProzentsatzFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when Prozentsatz property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ProzentsatzValue
        {
            get { return this.GetDecimal(ProzentsatzFieldID); }
        }

        /// <summary>
        /// Same nullable pattern as Prozentsatz, with ProzentsatzInventurValue as its non-nullable
        /// reading.
        /// </summary>
        public decimal? ProzentsatzInventur
        {
            get { return this.GetNullableDecimal(ProzentsatzInventurFieldID); }
            set { this[ProzentsatzInventurFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when ProzentsatzInventur property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public decimal ProzentsatzInventurValue
        {
            get { return this.GetDecimal(ProzentsatzInventurFieldID); }
        }

        /// <summary>
        /// Hidden from property grids by Browsable(false) and marked HiddenForDataBinding, like the
        /// ...Value twins.
        /// </summary>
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
            get { return typeof(BewertungssaetzeItem); }
        }

        #endregion

        #region Static methods

        public static BewertungssaetzeItem Create(IEntityAdapter adapter,
            short mandant, 
            string kennung)
        {
            // Makes no adapter call; the adapter is only attached to the new item by the object
            // initializer.
            return new BewertungssaetzeItem(mandant, 
                kennung) {Adapter = adapter};
        }

        public static BewertungssaetzeItem Fetch(IEntityAdapter adapter,
            short mandant, 
            string kennung)
        {
            // Forwards the key with uncommittedSnapshot set to false.
            return BewertungssaetzeItem.Fetch(adapter, mandant, kennung, false);
        }

        public static BewertungssaetzeItem Fetch(IEntityAdapter adapter,
            short mandant, 
            string kennung,
            bool uncommittedSnapshot)
        {
            // Mandant and Kennung both go in as clause parameters under their FieldID names, so
            // the lookup uses the whole key.
            QueryParameterList lookupParms = new QueryParameterList();
            lookupParms.UncommittedSnapshot = uncommittedSnapshot; 
            lookupParms.AddClauseParameter(BewertungssaetzeItem.MandantFieldID, mandant);
            lookupParms.AddClauseParameter(BewertungssaetzeItem.KennungFieldID, kennung);
            return BewertungssaetzeItem.Fetch(adapter, lookupParms);
        }
        
        public static BewertungssaetzeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // The only place these Fetch overloads call the adapter.
            return adapter.Fetch<BewertungssaetzeItem>(parameters);
        }

        public static bool Delete(IEntityAdapter adapter,
            short mandant, 
            string kennung)
        {
            // The key-only item names the row for TryDelete and needs no Adapter of its own.
            BewertungssaetzeItem deleteItem = new BewertungssaetzeItem(mandant,
                kennung);
            // Only IsSucceeded from the TryDelete result is returned.
            return adapter.TryDelete(deleteItem).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// Empty: nothing is updated for a child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

    }
}

/*
 * Maps one BelegerfassungGridTitle record onto an EntityItem, reading each column through a typed
 * base getter and writing through the base indexer under the matching FieldID constant. The key
 * consists of Erfassungstyp, GridTemplate, GridLeft and Belegkennzeichen, and the constructor,
 * Create, the keyed Fetch and Delete all take those four. The static methods build a
 * QueryParameterList or a key-only item and pass it to an IEntityAdapter, which does the actual
 * reading and deleting.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Encapsulates access to BelegerfassungGridTitle entity records
    /// </summary>
    [Serializable()]
    public class BelegerfassungGridTitleItem : EntityItem
    {
        #region Class constants

        /// <summary>
        /// Each constant serves both as the storage key for its property and as the clause
        /// parameter name in Fetch, so the two stay tied together.
        /// </summary>
        public const string ErfassungstypFieldID      = "Erfassungstyp";
        public const string GridTemplateFieldID       = "GridTemplate";
        public const string GridLeftFieldID           = "GridLeft";
        public const string BelegkennzeichenFieldID   = "Belegkennzeichen";
        /// <summary>
        /// GridTitleID and the columns after it are outside the key: no constructor, keyed Fetch or
        /// Delete uses them.
        /// </summary>
        public const string GridTitleIDFieldID        = "GridTitleID";
        public const string GridTitleFieldID          = "GridTitle";
        public const string GridWidthFieldID          = "GridWidth";
        public const string GridAlignFieldID          = "GridAlign";
        public const string GridVerticalLineFieldID   = "GridVerticalLine";
        public const string TimestampFieldID          = "Timestamp";

        #endregion

        #region Constructors/destructors

        /// <summary>
        /// Default initialization constructor
        /// </summary>
        public BelegerfassungGridTitleItem() : base() {}

        /// <summary>
        /// Initialization constructor
        /// </summary>
        public BelegerfassungGridTitleItem(short erfassungstyp, 
            short gridTemplate, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // Only the four key parts are set; GridTitleID and the display columns stay as the
            // base class has them.
            this.Erfassungstyp = erfassungstyp;
            this.GridTemplate = gridTemplate;
            this.GridLeft = gridLeft;
            this.Belegkennzeichen = belegkennzeichen;
        }

        /// <summary>
        /// Copy constructor
        /// </summary>
        public BelegerfassungGridTitleItem(BelegerfassungGridTitleItem source) : base()
        {
            // Clone receives source once the base constructor has run, so the new item starts from
            // whatever the base Clone takes over from source.
            base.Clone(source);
        }

        #endregion

        #region Public properties

        public short Erfassungstyp
        {
            get { return this.GetInt16(ErfassungstypFieldID); }
            set { this[ErfassungstypFieldID] = value; }
        }

        public short GridTemplate
        {
            get { return this.GetInt16(GridTemplateFieldID); }
            set { this[GridTemplateFieldID] = value; }
        }

        public short GridLeft
        {
            get { return this.GetInt16(GridLeftFieldID); }
            set { this[GridLeftFieldID] = value; }
        }

        public string Belegkennzeichen
        {
            get { return this.GetString(BelegkennzeichenFieldID); }
            set { this[BelegkennzeichenFieldID] = value; }
        }

        /// <summary>
        /// An Int32 read through the non-nullable GetInt32, yet not part of the key, so the keyed
        /// Fetch and Delete cannot use it. Looking a row up by this value means building a
        /// QueryParameterList for the list-taking Fetch.
        /// </summary>
        public Int32 GridTitleID
        {
            get { return this.GetInt32(GridTitleIDFieldID); }
            set { this[GridTitleIDFieldID] = value; }
        }





        /// <summary>
        /// Nullable text: null comes back as null here, while GridTitleValue reads the same column
        /// through GetString.
        /// </summary>
        public string GridTitle
        {
            get { return this.GetNullableString(GridTitleFieldID); }
            set { this[GridTitleFieldID] = value; }
        }

        /// <summary>
        /// Returns string.Empty when GridTitle property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string GridTitleValue
        {
            get { return this.GetString(GridTitleFieldID); }
        }

        public short? GridWidth
        {
            get { return this.GetNullableInt16(GridWidthFieldID); }
            set { this[GridWidthFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when GridWidth property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short GridWidthValue
        {
            get { return this.GetInt16(GridWidthFieldID); }
        }

        public short? GridAlign
        {
            get { return this.GetNullableInt16(GridAlignFieldID); }
            set { this[GridAlignFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when GridAlign property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short GridAlignValue
        {
            get { return this.GetInt16(GridAlignFieldID); }
        }

        /// <summary>
        /// Short flag read with Convert.ToBoolean, so any nonzero stored value, for example 1,
        /// reads true. The setter always writes -1 for true and 0 for false.
        /// </summary>
        public bool GridVerticalLine
        {
            get { return Convert.ToBoolean(this.GetInt16(GridVerticalLineFieldID)); }
            set
            {
                if (value)
                    this[GridVerticalLineFieldID] = (short)-1;
                else
                    this[GridVerticalLineFieldID] = (short)0;
            }
        }

        /// <summary>
        /// Kept out of property grids by Browsable(false) and flagged with HiddenForDataBinding,
        /// like the ...Value twins.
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
            get { return typeof(BelegerfassungGridTitleItem); }
        }

        #endregion

        #region Static methods

        /// <summary>
        /// Makes no adapter call; it only creates an item with the four key values and attaches the
        /// adapter through the object initializer.
        /// </summary>
        public static BelegerfassungGridTitleItem Create(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridLeft, 
            string belegkennzeichen)
        {
            return new BelegerfassungGridTitleItem(erfassungstyp, 
                gridTemplate, 
                gridLeft, 
                belegkennzeichen) {Adapter = adapter};
        }

        public static BelegerfassungGridTitleItem Fetch(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // Forwards the key with uncommittedSnapshot set to false.
            return BelegerfassungGridTitleItem.Fetch(adapter, erfassungstyp, gridTemplate, gridLeft, belegkennzeichen, false);
        }

        public static BelegerfassungGridTitleItem Fetch(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridLeft, 
            string belegkennzeichen,
            bool uncommittedSnapshot)
        {
            // All four key parts go in as clause parameters named by their FieldID constants, and
            // the snapshot flag rides on the same list to the adapter.
            QueryParameterList lookupParms = new QueryParameterList();
            lookupParms.UncommittedSnapshot = uncommittedSnapshot; 
            lookupParms.AddClauseParameter(BelegerfassungGridTitleItem.ErfassungstypFieldID, erfassungstyp);
            lookupParms.AddClauseParameter(BelegerfassungGridTitleItem.GridTemplateFieldID, gridTemplate);
            lookupParms.AddClauseParameter(BelegerfassungGridTitleItem.GridLeftFieldID, gridLeft);
            lookupParms.AddClauseParameter(BelegerfassungGridTitleItem.BelegkennzeichenFieldID, belegkennzeichen);
            return BelegerfassungGridTitleItem.Fetch(adapter, lookupParms);
        }
        
        /// <summary>
        /// The only overload that touches the adapter; the outcome for zero or several matching
        /// rows depends on adapter.Fetch.
        /// </summary>
        public static BelegerfassungGridTitleItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BelegerfassungGridTitleItem>(parameters);
        }

        public static bool Delete(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // The key-only item is enough to name the row. It never gets an Adapter because
            // TryDelete is called on the adapter directly.
            BelegerfassungGridTitleItem deleteItem = new BelegerfassungGridTitleItem(erfassungstyp,
                gridTemplate, 
                gridLeft, 
                belegkennzeichen);
            // Reduces the TryDelete result to its IsSucceeded flag.
            return adapter.TryDelete(deleteItem).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// Does nothing with the child entity the base passes in.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

    }
}

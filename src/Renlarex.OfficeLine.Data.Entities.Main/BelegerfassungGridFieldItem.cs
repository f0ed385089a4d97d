/*
 * Maps one BelegerfassungGridField record onto an EntityItem. Each property reads its column
 * through a typed base getter and writes through the base indexer, using one of the FieldID
 * constants as the key. Six columns form the lookup key: Erfassungstyp, GridTemplate, GridPosType,
 * GridRow, GridLeft and Belegkennzeichen. The initialization constructor, Create, the keyed Fetch
 * and Delete all take exactly these six. The static methods do no data access themselves; they
 * hand a key or a QueryParameterList to an IEntityAdapter, which decides how rows are read and
 * removed.
 */
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using System;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Encapsulates access to BelegerfassungGridField entity records
    /// </summary>
    [Serializable()]
    public class BelegerfassungGridFieldItem : EntityItem
    {
        #region Class constants

        /// <summary>
        /// Each FieldID string does two jobs: it is the key into the item's field storage, and it
        /// is the clause parameter name that Fetch sends. Renaming one therefore changes both the
        /// property mapping and the query.
        /// </summary>
        public const string ErfassungstypFieldID     = "Erfassungstyp";
        public const string GridTemplateFieldID      = "GridTemplate";
        public const string GridPosTypeFieldID       = "GridPosType";
        public const string GridRowFieldID           = "GridRow";
        public const string GridLeftFieldID          = "GridLeft";
        public const string BelegkennzeichenFieldID  = "Belegkennzeichen";
        /// <summary>
        /// From here on the columns are not part of the key, and none of the constructors, Create,
        /// Fetch or Delete set them.
        /// </summary>
        public const string GridFieldFieldID         = "GridField";
        public const string GridWidthFieldID         = "GridWidth";
        public const string GridFormatFieldID        = "GridFormat";
        public const string GridTypeFieldID          = "GridType";
        public const string GridAlignFieldID         = "GridAlign";
        public const string GridCanGrowFieldID       = "GridCanGrow";
        public const string TimestampFieldID         = "Timestamp";

        #endregion

        #region Constructors/destructors

        /// <summary>
        /// Default initialization constructor
        /// </summary>
        public BelegerfassungGridFieldItem() : base() {}

        /// <summary>
        /// Initialization constructor
        /// </summary>
        public BelegerfassungGridFieldItem(short erfassungstyp, 
            short gridTemplate, 
            short gridPosType, 
            short gridRow, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // Only the six key columns are assigned here; the other properties stay as the base
            // class leaves them until they are set or loaded.
            this.Erfassungstyp = erfassungstyp;
            this.GridTemplate = gridTemplate;
            this.GridPosType = gridPosType;
            this.GridRow = gridRow;
            this.GridLeft = gridLeft;
            this.Belegkennzeichen = belegkennzeichen;
        }

        /// <summary>
        /// Copy constructor
        /// </summary>
        public BelegerfassungGridFieldItem(BelegerfassungGridFieldItem source) : base()
        {
            // Clone is handed source after the base constructor has run, so the new item starts
            // from whatever the base Clone takes over from source.
            base.Clone(source);
        }

        #endregion

        #region Public properties

        public short Erfassungstyp
        {
            // Key columns use the non-nullable GetInt16 getter, so a key part is always read as a
            // plain short.
            get { return this.GetInt16(ErfassungstypFieldID); }
            set { this[ErfassungstypFieldID] = value; }
        }

        public short GridTemplate
        {
            get { return this.GetInt16(GridTemplateFieldID); }
            set { this[GridTemplateFieldID] = value; }
        }

        public short GridPosType
        {
            get { return this.GetInt16(GridPosTypeFieldID); }
            set { this[GridPosTypeFieldID] = value; }
        }

        public short GridRow
        {
            get { return this.GetInt16(GridRowFieldID); }
            set { this[GridRowFieldID] = value; }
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
        /// Nullable columns come in pairs: this property exposes null through GetNullableString,
        /// while the read-only GridFieldValue twin reads the same column through GetString.
        /// </summary>
        public string GridField
        {
            get { return this.GetNullableString(GridFieldFieldID); }
            set { this[GridFieldFieldID] = value; }
        }

        /// <summary>
        /// Returns string.Empty when GridField property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string GridFieldValue
        {
            get { return this.GetString(GridFieldFieldID); }
        }

        /// <summary>
        /// Assigning null here stores null in the column; GridWidthValue then reads that same
        /// column through the non-nullable GetInt16.
        /// </summary>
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

        public string GridFormat
        {
            get { return this.GetNullableString(GridFormatFieldID); }
            set { this[GridFormatFieldID] = value; }
        }

        /// <summary>
        /// Returns string.Empty when GridFormat property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public string GridFormatValue
        {
            get { return this.GetString(GridFormatFieldID); }
        }

        public short? GridType
        {
            get { return this.GetNullableInt16(GridTypeFieldID); }
            set { this[GridTypeFieldID] = value; }
        }

        /// <summary>
        /// Returns 0 when GridType property yields null reference
        /// </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
        public short GridTypeValue
        {
            get { return this.GetInt16(GridTypeFieldID); }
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
        /// Stored as a short flag, not a bool. Reading goes through Convert.ToBoolean, so any
        /// nonzero value is true: a stored 1 and a stored -1 both read true, and 0 reads false.
        /// Setting true always writes -1 and false writes 0, so a row read with 1 holds -1 once it
        /// is set to true.
        /// </summary>
        public bool GridCanGrow
        {
            get { return Convert.ToBoolean(this.GetInt16(GridCanGrowFieldID)); }
            set
            {
                if (value)
                    this[GridCanGrowFieldID] = (short)-1;
                else
                    this[GridCanGrowFieldID] = (short)0;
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
            // Reports the item's own type, the same type the matching set's EntityType returns.
            get { return typeof(BelegerfassungGridFieldItem); }
        }

        #endregion

        #region Static methods

        /// <summary>
        /// Only builds an in-memory item holding the key, with the adapter attached through the
        /// object initializer; this method makes no adapter call.
        /// </summary>
        public static BelegerfassungGridFieldItem Create(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridPosType, 
            short gridRow, 
            short gridLeft, 
            string belegkennzeichen)
        {
            return new BelegerfassungGridFieldItem(erfassungstyp, 
                gridTemplate, 
                gridPosType, 
                gridRow, 
                gridLeft, 
                belegkennzeichen) {Adapter = adapter};
        }

        /// <summary>
        /// Forwards the key with uncommittedSnapshot set to false.
        /// </summary>
        public static BelegerfassungGridFieldItem Fetch(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridPosType, 
            short gridRow, 
            short gridLeft, 
            string belegkennzeichen)
        {
            return BelegerfassungGridFieldItem.Fetch(adapter, erfassungstyp, gridTemplate, gridPosType, gridRow, gridLeft, belegkennzeichen, false);
        }

        public static BelegerfassungGridFieldItem Fetch(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridPosType, 
            short gridRow, 
            short gridLeft, 
            string belegkennzeichen,
            bool uncommittedSnapshot)
        {
            // All six key parts go in as clause parameters, each named by its FieldID constant, so
            // this overload looks up by the whole key. The snapshot flag travels on the same list.
            QueryParameterList lookupParms = new QueryParameterList();
            lookupParms.UncommittedSnapshot = uncommittedSnapshot; 
            lookupParms.AddClauseParameter(BelegerfassungGridFieldItem.ErfassungstypFieldID, erfassungstyp);
            lookupParms.AddClauseParameter(BelegerfassungGridFieldItem.GridTemplateFieldID, gridTemplate);
            lookupParms.AddClauseParameter(BelegerfassungGridFieldItem.GridPosTypeFieldID, gridPosType);
            lookupParms.AddClauseParameter(BelegerfassungGridFieldItem.GridRowFieldID, gridRow);
            lookupParms.AddClauseParameter(BelegerfassungGridFieldItem.GridLeftFieldID, gridLeft);
            lookupParms.AddClauseParameter(BelegerfassungGridFieldItem.BelegkennzeichenFieldID, belegkennzeichen);
            // Funnels into the QueryParameterList overload, the single point where any of these
            // Fetch overloads reaches the adapter.
            return BelegerfassungGridFieldItem.Fetch(adapter, lookupParms);
        }
        
        /// <summary>
        /// Callers can pass their own QueryParameterList here; what comes back when no row or
        /// several rows match is decided by adapter.Fetch.
        /// </summary>
        public static BelegerfassungGridFieldItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<BelegerfassungGridFieldItem>(parameters);
        }

        public static bool Delete(IEntityAdapter adapter,
            short erfassungstyp, 
            short gridTemplate, 
            short gridPosType, 
            short gridRow, 
            short gridLeft, 
            string belegkennzeichen)
        {
            // An item carrying only the key is enough to name the row. It gets no Adapter because
            // the adapter is called directly.
            BelegerfassungGridFieldItem deleteItem = new BelegerfassungGridFieldItem(erfassungstyp,
                gridTemplate, 
                gridPosType, 
                gridRow, 
                gridLeft, 
                belegkennzeichen);
            // Reduces the TryDelete result to its IsSucceeded flag, so callers learn only whether
            // the delete worked.
            return adapter.TryDelete(deleteItem).IsSucceeded;
        }

        #endregion

        /// <summary>
        /// Empty override: nothing is adjusted when the base passes in a child entity.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }

    }
}

using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintChargeItem

    /// <summary>
    /// Entity item for the table 'TempPrintCharge'
    /// </summary>
    [Serializable()]
    public class TempPrintChargeItem : EntityItem
	{
        #region Field constants

		/// <summary>
        /// Defines the constant for field 'ConnID' (Int32).
        /// </summary>
        public const string ConnIDFieldID = "ConnID";

		/// <summary>
        /// Defines the constant for field 'ID' (Int16).
        /// </summary>
        public const string IDFieldID = "ID";

		/// <summary>
        /// Defines the constant for field 'InfodruckId' (Int32).
        /// </summary>
        public const string InfodruckIdFieldID = "InfodruckId";

		/// <summary>
        /// Defines the constant for field 'InfodruckDatum' (DateTime).
        /// </summary>
        public const string InfodruckDatumFieldID = "InfodruckDatum";

		/// <summary>
        /// Defines the constant for field 'Charge' (String).
        /// </summary>
        public const string ChargeFieldID = "Charge";

		/// <summary>
        /// Defines the constant for field 'Menge' (Decimal).
        /// </summary>
        public const string MengeFieldID = "Menge";

		/// <summary>
        /// Defines the constant for field 'ME' (String).
        /// </summary>
        public const string MEFieldID = "ME";

		/// <summary>
        /// Defines the constant for field 'MengeNKS' (Int16).
        /// </summary>
        public const string MengeNKSFieldID = "MengeNKS";

		/// <summary>
        /// Defines the constant for field 'Verfallsdatum' (String).
        /// </summary>
        public const string VerfallsdatumFieldID = "Verfallsdatum";

		/// <summary>
        /// Defines the constant for field 'Timestamp' (Byte[]).
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

		#endregion

        #region Class Constructors

        /// <summary>
        /// Leaves all key fields unset; used by the framework when it materialises fetched rows.
        /// </summary>
        public TempPrintChargeItem() : base() {}
		
		/// <summary>
		/// Sets only the four key fields that identify one row; all other fields stay unset until
		/// they are assigned or fetched.
		/// </summary>
		public TempPrintChargeItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			// ID is Int16, so a batch line number per print job can range only up to 32767.
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

        /// <summary>
        /// Used during cloning operations.
        /// </summary>
        /// <param name="source">The TempPrintChargeItem to be cloned</param>
		public TempPrintChargeItem(TempPrintChargeItem source)
		{
            // Copies field values from the source through the base class.
            base.Clone(source);
		}
		
		#endregion

        #region Item Properties

        /// <summary>
        /// Gets or sets the value for ConnID.
        /// </summary>
        public Int32 ConnID
		{
			get
			{
                // ConnID is the first key part; together with InfodruckId and InfodruckDatum it
                // scopes the rows of one print job, and ID tells rows within that job apart.
                return base.GetInt32(ConnIDFieldID);
			}
			set
			{
                base[ConnIDFieldID] = value;
			}
		}

        /// <summary>
        /// Gets or sets the value for ID.
        /// </summary>
        public Int16 ID
		{
			get
			{
                return base.GetInt16(IDFieldID);
			}
			set
			{
                base[IDFieldID] = value;
			}
		}

        /// <summary>
        /// Gets or sets the value for InfodruckId.
        /// </summary>
        public Int32 InfodruckId
		{
			get
			{
                return base.GetInt32(InfodruckIdFieldID);
			}
			set
			{
                base[InfodruckIdFieldID] = value;
			}
		}

        /// <summary>
        /// Gets or sets the value for InfodruckDatum.
        /// </summary>
        public DateTime InfodruckDatum
		{
			get
			{
                return base.GetDateTime(InfodruckDatumFieldID);
			}
			set
			{
                base[InfodruckDatumFieldID] = value;
			}
		}

        /// <summary>
        /// Gets or sets the value for Charge.
        /// </summary>
        public String Charge
		{
			get
			{
                // May return null; ChargeValue gives the same field without null for callers that
                // cannot handle it.
                return base.GetNullableString(ChargeFieldID);
			}
			set
			{
                base[ChargeFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field Charge. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String ChargeValue
		{
			get
			{
                // Uses the non-nullable reader, so callers never need a null check here.
                return base.GetString(ChargeFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for Menge.
        /// </summary>
        public Decimal? Menge
		{
			get
			{
                // Null means no quantity is stored; MengeValue cannot express that, because
                // Decimal has no null.
                return base.GetNullableDecimal(MengeFieldID);
			}
			set
			{
                base[MengeFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field Menge. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public Decimal MengeValue
		{
			get
			{
                // Decimal cannot hold null, so an absent quantity is not distinguishable from a
                // stored value here; read Menge when that matters.
                return base.GetDecimal(MengeFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for ME.
        /// </summary>
        public String ME
		{
			get
			{
                return base.GetNullableString(MEFieldID);
			}
			set
			{
                base[MEFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field ME. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String MEValue
		{
			get
			{
                return base.GetString(MEFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for MengeNKS.
        /// </summary>
        public Int16? MengeNKS
		{
			get
			{
                // Nullable so that an absent MengeNKS can be told apart from zero.
                return base.GetNullableInt16(MengeNKSFieldID);
			}
			set
			{
                base[MengeNKSFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field MengeNKS. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public Int16 MengeNKSValue
		{
			get
			{
                // Int16 cannot hold null; read MengeNKS to detect an absent value.
                return base.GetInt16(MengeNKSFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for Verfallsdatum.
        /// </summary>
        public String Verfallsdatum
		{
			get
			{
                // Verfallsdatum is stored as text, not as a DateTime; sorting or comparing it is
                // textual, and no date parsing happens in this class.
                return base.GetNullableString(VerfallsdatumFieldID);
			}
			set
			{
                base[VerfallsdatumFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field Verfallsdatum. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String VerfallsdatumValue
		{
			get
			{
                return base.GetString(VerfallsdatumFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for Timestamp.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public Byte[] Timestamp
		{
			// Hidden from binding and browsing; the timestamp is managed by the data layer and
			// carries no display value.
			get
			{
                return base.GetBytes(TimestampFieldID);
			}
			set
			{
                base[TimestampFieldID] = value;
			}
		}
		#endregion
		
        #region Properties
        	
        public override Type EntityType
        {
            // Lets the framework map fetched rows to this concrete item type.
            get { return typeof(TempPrintChargeItem); }
        }
        #endregion
        
        #region Public Methods

        /// <summary>
        /// Creates a new instance of the TempPrintChargeItem class and assigns the given adapter to it.
        /// </summary>
		/// <returns>The new TempPrintChargeItem.</returns>
		public static TempPrintChargeItem Create(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Only builds the item in memory with its key; nothing is written until it is saved
			// through the adapter.
			TempPrintChargeItem item = new TempPrintChargeItem(connID, iD, infodruckId, infodruckDatum);
			// The adapter is attached so the new item can later be saved through it without
			// passing the adapter again.
			item.Adapter = adapter;		 
			return item;
		}

		/// <param name="adapter">The dataAccess adapter used to fetch the entity.</param>
		/// <param name="connID">ConnID field.</param>
		/// <param name="iD">ID field.</param>
		/// <param name="infodruckId">InfodruckId field.</param>
		/// <param name="infodruckDatum">InfodruckDatum field.</param>
		/// <returns>The fetched TempPrintChargeItem</returns>
		public static TempPrintChargeItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Defaults to committed data only.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

        /// <summary>
        /// Fetches a TempPrintChargeItem instance from the persistence medium using the supplied parameters.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entity.</param>
		/// <param name="connID">ConnID field.</param>
		/// <param name="iD">ID field.</param>
		/// <param name="infodruckId">InfodruckId field.</param>
		/// <param name="infodruckDatum">InfodruckDatum field.</param>
		/// <param name="uncommittedSnapshot">True to retrieve any uncommited changes.</param>
		/// <returns>The fetched TempPrintChargeItem</returns>
		public static TempPrintChargeItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added as clause parameters, so at most one row can match.
			parameters.AddClauseParameter(TempPrintChargeItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPrintChargeItem.IDFieldID, iD);
			parameters.AddClauseParameter(TempPrintChargeItem.InfodruckIdFieldID, infodruckId);
			// The DateTime must match exactly, including its time part, or no row is found.
			parameters.AddClauseParameter(TempPrintChargeItem.InfodruckDatumFieldID, infodruckDatum);
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a TempPrintChargeItem instance from the persistence medium using the supplied parameters.
        /// </summary>
		/// <param name="adapter">The data access adapter.</param>
		/// <param name="parameters">Bag of custom parameters used to fetch the item.</param>
		/// <returns>The fetched item if found, otherwise null.</returns>
        public static TempPrintChargeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row matches the parameters.
            return adapter.Fetch<TempPrintChargeItem>(parameters);
        }

        /// <summary>
        /// Performs Delete of the specified item using the given entity adapter.
        /// </summary>
        /// <param name="adapter">The dataAccess adapter.</param>
        /// <param name="connID">ConnID field.</param>
        /// <param name="iD">ID field.</param>
        /// <param name="infodruckId">InfodruckId field.</param>
        /// <param name="infodruckDatum">InfodruckDatum field.</param>
        /// <returns>True if delete succeeded, false otherwise.</returns>
		public static bool Delete(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Only the key fields are set on this throwaway item; the row is not fetched first and
			// Timestamp stays unset.
			TempPrintChargeItem item = new TempPrintChargeItem(connID, iD, infodruckId, infodruckDatum);
            // Returns the result flag of TryDelete; callers must check the bool to learn whether
            // the row was removed.
            return adapter.TryDelete(item).IsSucceeded;
		}

        #endregion
		
        #region Helper Methods
        
		/// <summary>
        /// This entity has no constrained data to update from a child entity.
        /// </summary>
        /// <param name="childEntity">The child entity that is to be saved or verified it will be saved.</param>
    	protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}		
		#endregion
    }
    #endregion
} // Renlarex.OfficeLine.Data.Entities.Main

using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintLieferadressenItem

    /// <summary>
    /// Entity item for the table 'TempPrintLieferadressen'
    /// </summary>
    [Serializable()]
    public class TempPrintLieferadressenItem : EntityItem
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
        /// Defines the constant for field 'Belegart' (String).
        /// </summary>
        public const string BelegartFieldID = "Belegart";

		/// <summary>
        /// Defines the constant for field 'BelegnummerFormatiert' (String).
        /// </summary>
        public const string BelegnummerFormatiertFieldID = "BelegnummerFormatiert";

		/// <summary>
        /// Defines the constant for field 'Lieferanschrift' (String).
        /// </summary>
        public const string LieferanschriftFieldID = "Lieferanschrift";

		/// <summary>
        /// Defines the constant for field 'PrintHeader' (Boolean).
        /// </summary>
        public const string PrintHeaderFieldID = "PrintHeader";

		/// <summary>
        /// Defines the constant for field 'Timestamp' (Byte[]).
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

		#endregion

        #region Class Constructors

        /// <summary>
        /// Leaves all key fields unset; used when the framework materialises fetched rows.
        /// </summary>
        public TempPrintLieferadressenItem() : base() {}
		
		/// <summary>
		/// Sets only the four key parts; address text and PrintHeader stay unset until they are
		/// assigned or fetched.
		/// </summary>
		public TempPrintLieferadressenItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			// ID is Int16, limiting address rows per print job to values up to 32767.
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

        /// <summary>
        /// Used during cloning operations.
        /// </summary>
        /// <param name="source">The TempPrintLieferadressenItem to be cloned</param>
		public TempPrintLieferadressenItem(TempPrintLieferadressenItem source)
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
        /// Gets or sets the value for Belegart.
        /// </summary>
        public String Belegart
		{
			get
			{
                // May return null; BelegartValue reads the same field without null.
                return base.GetNullableString(BelegartFieldID);
			}
			set
			{
                base[BelegartFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field Belegart. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String BelegartValue
		{
			get
			{
                // Uses the non-nullable reader, so callers never need a null check.
                return base.GetString(BelegartFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for BelegnummerFormatiert.
        /// </summary>
        public String BelegnummerFormatiert
		{
			get
			{
                // Already formatted text, not a number; it is stored and compared as a string.
                return base.GetNullableString(BelegnummerFormatiertFieldID);
			}
			set
			{
                base[BelegnummerFormatiertFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field BelegnummerFormatiert. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String BelegnummerFormatiertValue
		{
			get
			{
                return base.GetString(BelegnummerFormatiertFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for Lieferanschrift.
        /// </summary>
        public String Lieferanschrift
		{
			get
			{
                // May return null; LieferanschriftValue reads the same field without null.
                return base.GetNullableString(LieferanschriftFieldID);
			}
			set
			{
                base[LieferanschriftFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field Lieferanschrift. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String LieferanschriftValue
		{
			get
			{
                // Uses the non-nullable reader, so callers never need a null check.
                return base.GetString(LieferanschriftFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for PrintHeader.
        /// </summary>
        public Boolean PrintHeader
		{
			get
			{
                // The flag is stored as Int16, and any non-zero value reads as true, so a stored 1
                // also counts as set.
                return Convert.ToBoolean(base.GetInt16(PrintHeaderFieldID));
			}
			set
			{
                // True is written as -1 and false as 0, so values this class writes stay -1 or 0
                // and not 1.
                if (value)
                {
                  base[PrintHeaderFieldID] = (Int16)(-1);
                }
                else
                {
                  base[PrintHeaderFieldID] = (Int16)(0);
                }
			}
		}

        /// <summary>
        /// Gets or sets the value for Timestamp.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public Byte[] Timestamp
		{
			get
			{
                // Hidden from binding; the timestamp is managed by the data layer.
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
            get { return typeof(TempPrintLieferadressenItem); }
        }
        #endregion
        
        #region Public Methods

        /// <summary>
        /// Creates a new instance of the TempPrintLieferadressenItem class and assigns the given adapter to it.
        /// </summary>
		/// <returns>The new TempPrintLieferadressenItem.</returns>
		public static TempPrintLieferadressenItem Create(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Only builds the item in memory; nothing is written until it is saved through the
			// adapter.
			TempPrintLieferadressenItem item = new TempPrintLieferadressenItem(connID, iD, infodruckId, infodruckDatum);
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
		/// <returns>The fetched TempPrintLieferadressenItem</returns>
		public static TempPrintLieferadressenItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Defaults to committed data only.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

        /// <summary>
        /// Fetches a TempPrintLieferadressenItem instance from the persistence medium using the supplied parameters.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entity.</param>
		/// <param name="connID">ConnID field.</param>
		/// <param name="iD">ID field.</param>
		/// <param name="infodruckId">InfodruckId field.</param>
		/// <param name="infodruckDatum">InfodruckDatum field.</param>
		/// <param name="uncommittedSnapshot">True to retrieve any uncommited changes.</param>
		/// <returns>The fetched TempPrintLieferadressenItem</returns>
		public static TempPrintLieferadressenItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added as clause parameters, so at most one row can match.
			parameters.AddClauseParameter(TempPrintLieferadressenItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPrintLieferadressenItem.IDFieldID, iD);
			parameters.AddClauseParameter(TempPrintLieferadressenItem.InfodruckIdFieldID, infodruckId);
			// The DateTime must match exactly, including its time part.
			parameters.AddClauseParameter(TempPrintLieferadressenItem.InfodruckDatumFieldID, infodruckDatum);
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a TempPrintLieferadressenItem instance from the persistence medium using the supplied parameters.
        /// </summary>
		/// <param name="adapter">The data access adapter.</param>
		/// <param name="parameters">Bag of custom parameters used to fetch the item.</param>
		/// <returns>The fetched item if found, otherwise null.</returns>
        public static TempPrintLieferadressenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row matches.
            return adapter.Fetch<TempPrintLieferadressenItem>(parameters);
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
			TempPrintLieferadressenItem item = new TempPrintLieferadressenItem(connID, iD, infodruckId, infodruckDatum);
            // Returns the result flag of TryDelete; check the bool to learn whether the row was
            // removed.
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

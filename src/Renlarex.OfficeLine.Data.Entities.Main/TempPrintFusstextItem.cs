using System;
using Renlarex.Core.ComponentModel;
using Renlarex.Core;
using Renlarex.OfficeLine.Data;
using Renlarex;


namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region TempPrintFusstextItem

    /// <summary>
    /// Entity item for the table 'TempPrintFusstext'
    /// </summary>
    [Serializable()]
    public class TempPrintFusstextItem : EntityItem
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
        /// Defines the constant for field 'Fusstext' (String).
        /// </summary>
        public const string FusstextFieldID = "Fusstext";

		/// <summary>
        /// Defines the constant for field 'FusstextRTF' (String).
        /// </summary>
        public const string FusstextRTFFieldID = "FusstextRTF";

		/// <summary>
        /// Defines the constant for field 'FusstextIstRichtext' (Boolean).
        /// </summary>
        public const string FusstextIstRichtextFieldID = "FusstextIstRichtext";

		/// <summary>
        /// Defines the constant for field 'Timestamp' (Byte[]).
        /// </summary>
        public const string TimestampFieldID = "Timestamp";

		#endregion

        #region Class Constructors

        /// <summary>
        /// Leaves all key fields unset; used when the framework materialises fetched rows.
        /// </summary>
        public TempPrintFusstextItem() : base() {}
		
		/// <summary>
		/// Sets only the four key parts; text fields and the rich-text flag stay unset until they
		/// are assigned or fetched.
		/// </summary>
		public TempPrintFusstextItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			this.ConnID = connID;
			// ID is Int16, limiting footer lines per print job to values up to 32767.
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

        /// <summary>
        /// Used during cloning operations.
        /// </summary>
        /// <param name="source">The TempPrintFusstextItem to be cloned</param>
		public TempPrintFusstextItem(TempPrintFusstextItem source)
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
        /// Gets or sets the value for Fusstext.
        /// </summary>
        public String Fusstext
		{
			get
			{
                // May return null; FusstextValue reads the same field without null.
                return base.GetNullableString(FusstextFieldID);
			}
			set
			{
                base[FusstextFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field Fusstext. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String FusstextValue
		{
			get
			{
                // Uses the non-nullable reader, so callers never need a null check.
                return base.GetString(FusstextFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for FusstextRTF.
        /// </summary>
        public String FusstextRTF
		{
			get
			{
                // Holds the rich-text form of the footer; FusstextIstRichtext tells which of the
                // two text fields applies.
                return base.GetNullableString(FusstextRTFFieldID);
			}
			set
			{
                base[FusstextRTFFieldID] = value;
			}
		}

        /// <summary>
        /// Alternative save field accessor mappped to field FusstextRTF. Not supported in databinding.
        /// </summary>
        [HiddenForDataBinding]
		[System.ComponentModel.Browsable(false)]
        public String FusstextRTFValue
		{
			get
			{
                return base.GetString(FusstextRTFFieldID);
			}
		}

        /// <summary>
        /// Gets or sets the value for FusstextIstRichtext.
        /// </summary>
        public Boolean FusstextIstRichtext
		{
			get
			{
                // The flag is stored as Int16, and any non-zero value reads as true, so rows
                // written elsewhere with 1 also count as rich text.
                return Convert.ToBoolean(base.GetInt16(FusstextIstRichtextFieldID));
			}
			set
			{
                // True is written as -1 and false as 0, so values this class writes stay -1 or 0
                // and not 1.
                if (value)
                {
                  base[FusstextIstRichtextFieldID] = (Int16)(-1);
                }
                else
                {
                  base[FusstextIstRichtextFieldID] = (Int16)(0);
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
            get { return typeof(TempPrintFusstextItem); }
        }
        #endregion
        
        #region Public Methods

        /// <summary>
        /// Creates a new instance of the TempPrintFusstextItem class and assigns the given adapter to it.
        /// </summary>
		/// <returns>The new TempPrintFusstextItem.</returns>
		public static TempPrintFusstextItem Create(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Only builds the item in memory; nothing is written until it is saved through the
			// adapter.
			TempPrintFusstextItem item = new TempPrintFusstextItem(connID, iD, infodruckId, infodruckDatum);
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
		/// <returns>The fetched TempPrintFusstextItem</returns>
		public static TempPrintFusstextItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			// Defaults to committed data only.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

        /// <summary>
        /// Fetches a TempPrintFusstextItem instance from the persistence medium using the supplied parameters.
        /// </summary>
		/// <param name="adapter">The dataAccess adapter used to fetch the entity.</param>
		/// <param name="connID">ConnID field.</param>
		/// <param name="iD">ID field.</param>
		/// <param name="infodruckId">InfodruckId field.</param>
		/// <param name="infodruckDatum">InfodruckDatum field.</param>
		/// <param name="uncommittedSnapshot">True to retrieve any uncommited changes.</param>
		/// <returns>The fetched TempPrintFusstextItem</returns>
		public static TempPrintFusstextItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
            var parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All four key parts are added as clause parameters, so at most one row can match.
			parameters.AddClauseParameter(TempPrintFusstextItem.ConnIDFieldID, connID);
			parameters.AddClauseParameter(TempPrintFusstextItem.IDFieldID, iD);
			parameters.AddClauseParameter(TempPrintFusstextItem.InfodruckIdFieldID, infodruckId);
			// The DateTime must match exactly, including its time part.
			parameters.AddClauseParameter(TempPrintFusstextItem.InfodruckDatumFieldID, infodruckDatum);
			
			return Fetch(adapter, parameters);
		}

        /// <summary>
        /// Fetches a TempPrintFusstextItem instance from the persistence medium using the supplied parameters.
        /// </summary>
		/// <param name="adapter">The data access adapter.</param>
		/// <param name="parameters">Bag of custom parameters used to fetch the item.</param>
		/// <returns>The fetched item if found, otherwise null.</returns>
        public static TempPrintFusstextItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            // Returns null when no row matches.
            return adapter.Fetch<TempPrintFusstextItem>(parameters);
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
			TempPrintFusstextItem item = new TempPrintFusstextItem(connID, iD, infodruckId, infodruckDatum);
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

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Core;
    using Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    

    /// <summary>
    /// One row linking a requirement to the posting that caused it. The seven values taken by the
    /// key constructor (BelID through Mandant) are the ones Fetch, Delete and the set's FindItem
    /// match on.
    /// </summary>
    [Serializable]
    public class PpsFaBelegeBedarfVerursacherItem : EntityItem
    {
        #region Fields ############################################################################

        ///<summary> Field ID of attribute BelID </summary>
        public const string BelIDFieldID = "BelID";
        /// <summary> Field ID of attribute RueckmeldungID </summary>
		public const string RueckmeldungIDFieldID = "RueckmeldungID";
        /// <summary> Field ID of attribute BatchID </summary>
		public const string BatchIDFieldID = "BatchID";
        /// <summary> Field ID of attribute Verursachertyp </summary>
		public const string VerursachertypFieldID = "Verursachertyp";
        /// <summary> Field ID of attribute VerursacherID </summary>
		public const string VerursacherIDFieldID = "VerursacherID";
        /// <summary> Field ID of attribute VerursacherSubID </summary>
		public const string VerursacherSubIDFieldID = "VerursacherSubID";
        /// <summary> Field ID of attribute Mandant </summary>
		public const string MandantFieldID = "Mandant";
        /// <summary> Field ID of attribute ReferenzID </summary>
		public const string ReferenzIDFieldID = "ReferenzID";
        /// <summary> Field ID of attribute ReferenzSubID </summary>
		public const string ReferenzSubIDFieldID = "ReferenzSubID";
        /// <summary> Field ID of attribute MengeBasis </summary>
		public const string MengeBasisFieldID = "MengeBasis";
        /// <summary> Field ID of attribute MengeLager </summary>
		public const string MengeLagerFieldID = "MengeLager";
        /// <summary> Field ID of attribute Timestamp </summary>
		public const string TimestampFieldID = "Timestamp";

    	#endregion

        #region Initializations ###################################################################

        ///<summary> Creates a new instance for this class </summary>
        public PpsFaBelegeBedarfVerursacherItem()
        {
        }

        ///<summary> Creates a new instance for this class </summary>
        public PpsFaBelegeBedarfVerursacherItem(int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // Each setter writes through the field indexer, so only the key columns are set here;
            // ReferenzID, the quantities and Timestamp stay unset until assigned.
            BelID = belID;
            RueckmeldungID = rueckmeldungID;
            BatchID = batchID;
            Verursachertyp = verursachertyp;
            VerursacherID = verursacherID;
            VerursacherSubID = verursacherSubID;
            Mandant = mandant;
        }

        ///<summary> Creates a new instance for this class </summary>
        ///<param name="source">The entity item instance to clone</param>
        public PpsFaBelegeBedarfVerursacherItem(PpsFaBelegeBedarfVerursacherItem source)
        {
            // Copies the state of source into the new instance through the base class, so the copy
            // has its own instance to change.
            Clone(source);
        }

        #endregion

        #region Properties ########################################################################

		/// <summary> Property data access for attribute BelID </summary>
		public int BelID
		{
			get
			{
				return GetInt32(BelIDFieldID);
			}
				set
                    {
                        this[BelIDFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute RueckmeldungID </summary>
		public int RueckmeldungID
		{
			get
			{
				return GetInt32(RueckmeldungIDFieldID);
			}
				set
                    {
                        this[RueckmeldungIDFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute BatchID </summary>
		public int BatchID
		{
			get
			{
				return GetInt32(BatchIDFieldID);
			}
				set
                    {
                        this[BatchIDFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute Verursachertyp </summary>
		public short Verursachertyp
		{
			get
			{
				return GetInt16(VerursachertypFieldID);
			}
				set
                    {
                        this[VerursachertypFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute VerursacherID </summary>
		public int VerursacherID
		{
			get
			{
				return GetInt32(VerursacherIDFieldID);
			}
				set
                    {
                        this[VerursacherIDFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute VerursacherSubID </summary>
		public int VerursacherSubID
		{
			get
			{
				return GetInt32(VerursacherSubIDFieldID);
			}
				set
                    {
                        this[VerursacherSubIDFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute Mandant </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
				set
                    {
                        this[MandantFieldID] = value;
                    }
		}
		/// <summary> Property data access for attribute ReferenzID </summary>
		public int? ReferenzID
		{
			// ReferenzID and ReferenzSubID are nullable columns. The nullable property is the one
			// to use when a missing value must be told apart from a stored one.
			get
			{
                return GetNullableInt32(ReferenzIDFieldID);
			}
				set
                    {
                        this[ReferenzIDFieldID] = value;
                    }
		}
        /// <summary>  Hide the ReferenzIDValue in all databound scenarios </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
		public int ReferenzIDValue
		{
			// Plain int read of the same column, hidden from binding and property grids. GetInt32
			// is used where ReferenzID uses GetNullableInt32, so an unset value is not reported as
			// null here.
			get
			{
                return GetInt32(ReferenzIDFieldID);
			}
		}
		/// <summary> Property data access for attribute ReferenzSubID </summary>
		public int? ReferenzSubID
		{
			get
			{
                return GetNullableInt32(ReferenzSubIDFieldID);
			}
				set
                    {
                        this[ReferenzSubIDFieldID] = value;
                    }
		}
        /// <summary>  Hide the ReferenzSubIDValue in all databound scenarios </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
		public int ReferenzSubIDValue
		{
			get
			{
                return GetInt32(ReferenzSubIDFieldID);
			}
		}
		/// <summary> Property data access for attribute MengeBasis </summary>
		public decimal? MengeBasis
		{
			// MengeBasis and MengeLager are nullable decimals; the matching Value properties read
			// the same column as a plain decimal.
			get
			{
                return GetNullableDecimal(MengeBasisFieldID);
			}
				set
                    {
                        this[MengeBasisFieldID] = value;
                    }
		}
        /// <summary>  Hide the MengeBasisValue in all databound scenarios </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
		public decimal MengeBasisValue
		{
			get
			{
                return GetDecimal(MengeBasisFieldID);
			}
		}
		/// <summary> Property data access for attribute MengeLager </summary>
		public decimal? MengeLager
		{
			get
			{
                return GetNullableDecimal(MengeLagerFieldID);
			}
				set
                    {
                        this[MengeLagerFieldID] = value;
                    }
		}
        /// <summary>  Hide the MengeLagerValue in all databound scenarios </summary>
        [HiddenForDataBinding()]
        [Browsable(false)]
		public decimal MengeLagerValue
		{
			get
			{
                return GetDecimal(MengeLagerFieldID);
			}
		}
		/// <summary> Property data access for attribute Timestamp </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is hidden from data binding. It is a byte array set and read as a whole
			// through the field indexer.
			get
			{
				return GetBytes(TimestampFieldID);
			}
				set
                    {
                        this[TimestampFieldID] = value;
                    }
		}

        #endregion

        #region Abstract Members ##################################################################

		public override Type EntityType => typeof(PpsFaBelegeBedarfVerursacherItem);

        #endregion Abstract Members

        #region Create / Delete methods ###########################################################

        /// <summary>
        /// Create a new persistent PpsFaBelegeBedarfVerursacherItem instance
        /// </summary>
        public static PpsFaBelegeBedarfVerursacherItem Create(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // Sets only the key columns and attaches the adapter. Nothing is written to the
            // database here; the item becomes persistent only when saved through the adapter.
            return new PpsFaBelegeBedarfVerursacherItem(belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant) { Adapter = adapter };
        }

		#endregion

        #region Fetch methods #####################################################################

        public static PpsFaBelegeBedarfVerursacherItem Fetch(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            return Fetch(adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant, false);
        }

        /// <summary>
        /// Every key column is added as a clause, so at most the row with this exact key is
        /// matched. uncommittedSnapshot is handed to the adapter unchanged.
        /// </summary>
        public static PpsFaBelegeBedarfVerursacherItem Fetch(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(RueckmeldungIDFieldID, rueckmeldungID);
            parameters.AddClauseParameter(BatchIDFieldID, batchID);
            parameters.AddClauseParameter(VerursachertypFieldID, verursachertyp);
            parameters.AddClauseParameter(VerursacherIDFieldID, verursacherID);
            parameters.AddClauseParameter(VerursacherSubIDFieldID, verursacherSubID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }


        public static PpsFaBelegeBedarfVerursacherItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsFaBelegeBedarfVerursacherItem>(parameters);
        }

        #endregion

        #region Delete methods ####################################################################

        public static bool Delete(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short mandant)
        {
            // The item is built from the key values only, with no adapter and no other columns,
            // and is used just to name the row to delete.
            var item = new PpsFaBelegeBedarfVerursacherItem(belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, mandant);

            // TryDelete reports failure through its result instead of the caller catching an
            // exception; false means the delete did not succeed, and callers cannot tell why.
            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Empty override, so this entity pushes no values down into child entities.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    } //end class PpsFaBelegeBedarfVerursacherItem
} //end namespace

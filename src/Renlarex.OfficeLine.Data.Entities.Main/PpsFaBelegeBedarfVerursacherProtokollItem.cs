namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    using Core;
    using Core.ComponentModel;
    using Renlarex.OfficeLine.Data;
    

    /// <summary>
    /// Change-history copy of PpsFaBelegeBedarfVerursacherItem with the same columns plus
    /// AenderungsIndex. The eight key values include AenderungsIndex, so several history rows can
    /// exist for one requirement/posting link.
    /// </summary>
    [Serializable]
    public class PpsFaBelegeBedarfVerursacherProtokollItem : EntityItem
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
        /// <summary> Field ID of attribute AenderungsIndex </summary>
		public const string AenderungsIndexFieldID = "AenderungsIndex";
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
        public PpsFaBelegeBedarfVerursacherProtokollItem()
        {
        }

        ///<summary> Creates a new instance for this class </summary>
        public PpsFaBelegeBedarfVerursacherProtokollItem(int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short aenderungsIndex, short mandant)
        {
            // Argument order matters: AenderungsIndex comes before Mandant here and in Create,
            // Fetch, Delete and FindItem. Both are short, so swapped arguments still compile but
            // match the wrong row.
            BelID = belID;
            RueckmeldungID = rueckmeldungID;
            BatchID = batchID;
            Verursachertyp = verursachertyp;
            VerursacherID = verursacherID;
            VerursacherSubID = verursacherSubID;
            AenderungsIndex = aenderungsIndex;
            Mandant = mandant;
        }

        ///<summary> Creates a new instance for this class </summary>
        ///<param name="source">The entity item instance to clone</param>
        public PpsFaBelegeBedarfVerursacherProtokollItem(PpsFaBelegeBedarfVerursacherProtokollItem source)
        {
            // Copies the state of source through the base class. It takes only another history
            // item, not a PpsFaBelegeBedarfVerursacherItem.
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
		/// <summary> Property data access for attribute AenderungsIndex </summary>
		public short AenderungsIndex
		{
			get
			{
				// AenderungsIndex is a short, so the history key only covers values within the
				// Int16 range.
				return GetInt16(AenderungsIndexFieldID);
			}
				set
                    {
                        this[AenderungsIndexFieldID] = value;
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
			// Non-nullable read of a nullable column, hidden from binding. Use ReferenzID when
			// null must be told apart from a stored value.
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

		public override Type EntityType => typeof(PpsFaBelegeBedarfVerursacherProtokollItem);

        #endregion Abstract Members

        #region Create / Delete methods ###########################################################

        /// <summary>
        /// Create a new persistent PpsFaBelegeBedarfVerursacherProtokollItem instance
        /// </summary>
        public static PpsFaBelegeBedarfVerursacherProtokollItem Create(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short aenderungsIndex, short mandant)
        {
            // Only the eight key columns are set and the adapter is attached. Nothing is stored
            // until the item is saved through the adapter.
            return new PpsFaBelegeBedarfVerursacherProtokollItem(belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant) { Adapter = adapter };
        }

		#endregion

        #region Fetch methods #####################################################################

        public static PpsFaBelegeBedarfVerursacherProtokollItem Fetch(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short aenderungsIndex, short mandant)
        {
            return Fetch(adapter, belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant, false);
        }

        /// <summary>
        /// AenderungsIndex is part of the clause list, so this fetches one specific history entry,
        /// not all entries for the link.
        /// </summary>
        public static PpsFaBelegeBedarfVerursacherProtokollItem Fetch(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short aenderungsIndex, short mandant, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            parameters.AddClauseParameter(BelIDFieldID, belID);
            parameters.AddClauseParameter(RueckmeldungIDFieldID, rueckmeldungID);
            parameters.AddClauseParameter(BatchIDFieldID, batchID);
            parameters.AddClauseParameter(VerursachertypFieldID, verursachertyp);
            parameters.AddClauseParameter(VerursacherIDFieldID, verursacherID);
            parameters.AddClauseParameter(VerursacherSubIDFieldID, verursacherSubID);
            parameters.AddClauseParameter(AenderungsIndexFieldID, aenderungsIndex);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            return Fetch(adapter, parameters);
        }


        public static PpsFaBelegeBedarfVerursacherProtokollItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<PpsFaBelegeBedarfVerursacherProtokollItem>(parameters);
        }

        #endregion

        #region Delete methods ####################################################################

        public static bool Delete(IEntityAdapter adapter, int belID, int rueckmeldungID, int batchID, short verursachertyp, int verursacherID, int verursacherSubID, short aenderungsIndex, short mandant)
        {
            // Throw-away item carrying only the key, used to identify the row for TryDelete.
            // Deleting one history entry leaves the other AenderungsIndex values in place.
            var item = new PpsFaBelegeBedarfVerursacherProtokollItem(belID, rueckmeldungID, batchID, verursachertyp, verursacherID, verursacherSubID, aenderungsIndex, mandant);

            return adapter.TryDelete(item).IsSucceeded;
        }
        #endregion

        /// <summary>
        /// Empty override; history rows pass no values to child entities.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
    } //end class PpsFaBelegeBedarfVerursacherProtokollItem
} //end namespace

using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Row of the archived stock posting for one purchase line, keyed by AenderungsNr, BelPosID,
	/// PlatzID and Mandant. Every value lives in the base field store under its FieldID, so the key
	/// constants must match the column names exactly.
	/// </summary>
	[Serializable]
    public class ArchivEKPosLagerItem : EntityItem
	{
        #region FieldID Constants
        /// <summary>
	    /// Changenumber
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string AenderungsNrFieldID = "AenderungsNr";

        /// <summary>
	    /// Position ID
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string BelPosIDFieldID = "BelPosID";

        /// <summary>
	    /// Slot ID
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string PlatzIDFieldID = "PlatzID";

        /// <summary>
	    /// Client
	    /// </summary>
	    /// <value><see cref="short" />, Mandatory</value> 
	    public const string MandantFieldID = "Mandant";

        /// <summary>
	    /// Items Stocklevel ID
	    /// </summary>
	    /// <value><see cref="int" />, Optional</value> 
	    public const string BelPosStIDFieldID = "BelPosStID";

        /// <summary>
	    /// Stock posting ID
	    /// </summary>
	    /// <value><see cref="int" />, Optional</value> 
	    public const string LagerbuchungIDFieldID = "LagerbuchungID";

        /// <summary>
	    /// Volume (Base)
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string MengeBasisFieldID = "MengeBasis";

        /// <summary>
	    /// Volume (Unit Of Measure)
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string MengeFieldID = "Menge";

        /// <summary>
	    /// Book on Stock
	    /// </summary>
	    /// <value><see cref="short" />, Mandatory</value> 
	    public const string KZBestandBuchenFieldID = "KZBestandBuchen";

        /// <summary>
	    /// Delivered volume in the goods receiving lot
	    /// </summary>
	    /// <value><see cref="decimal" />, Optional</value> 
	    public const string MengeLPGebuchtFieldID = "MengeLPGebucht";

        /// <summary>
	    /// Time stamp
	    /// </summary>
	    /// <value><see cref="byte[]" />, Optional</value> 
	    public const string TimestampFieldID = "Timestamp";
        #endregion
        #region constructors
        public ArchivEKPosLagerItem()
		{
            // do nothing
		}
		
		/// <summary>
		/// Sets only the four key fields; the optional quantities, the posting IDs and the flag
		/// stay unset until they are assigned or loaded.
		/// </summary>
		public ArchivEKPosLagerItem(int aenderungsNr, int belPosID, int platzID, short mandant)
		{
			AenderungsNr = aenderungsNr;
			BelPosID = belPosID;
			PlatzID = platzID;
			Mandant = mandant;
			
		}
		
		/// <summary>
		/// Copies the state of source through Clone instead of sharing it field by field.
		/// </summary>
		public ArchivEKPosLagerItem(ArchivEKPosLagerItem source)
		{
		    Clone(source);
		}
		
		#endregion

        #region properties

        /// <summary>
        /// Gets or Sets Changenumber
        /// </summary>
        /// <value>Mandatory <see cref="int" /></value> 
        public int AenderungsNr
        {
            get { return GetInt32(AenderungsNrFieldID); }
            set { this[AenderungsNrFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Position ID
        /// </summary>
        /// <value>Mandatory <see cref="int" /></value> 
        public int BelPosID
        {
            get { return GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Slot ID
        /// </summary>
        /// <value>Mandatory <see cref="int" /></value> 
        public int PlatzID
        {
            get { return GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Client
        /// </summary>
        /// <value>Mandatory <see cref="short" /></value> 
        public short Mandant
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }
        /// <summary>
        /// Gets or Sets Items Stocklevel ID
        /// </summary>
        /// <value>Optional <see cref="int" /></value> 
        public int? BelPosStID
        {
            get { return GetNullableInt32(BelPosStIDFieldID); }
            set { this[BelPosStIDFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="BelPosStID" />
		/// or int.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="int" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public int BelPosStIDValue
        {
            // Unlike BelPosStID this gives a plain int, and a null column comes back as
            // int.MinValue, so that value must be checked before the number is used.
            get { return GetInt32(BelPosStIDFieldID); }
        }
        /// <summary>
        /// Gets or Sets Stock posting ID
        /// </summary>
        /// <value>Optional <see cref="int" /></value> 
        public int? LagerbuchungID
        {
            get { return GetNullableInt32(LagerbuchungIDFieldID); }
            set { this[LagerbuchungIDFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="LagerbuchungID" />
		/// or int.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="int" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public int LagerbuchungIDValue
        {
            get { return GetInt32(LagerbuchungIDFieldID); }
        }
        /// <summary>
        /// Gets or Sets Volume (Base)
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? MengeBasis
        {
            get { return GetNullableDecimal(MengeBasisFieldID); }
            set { this[MengeBasisFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="MengeBasis" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal MengeBasisValue
        {
            // A null column yields decimal.MinValue here. Summing these values without checking
            // for it gives a huge negative total.
            get { return GetDecimal(MengeBasisFieldID); }
        }
        /// <summary>
        /// Gets or Sets Volume (Unit Of Measure)
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? Menge
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="Menge" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }
        /// <summary>
        /// Gets or Sets Book on Stock
        /// </summary>
        /// <value>Mandatory <see cref="short" /></value> 
        public bool KZBestandBuchen
        {
            // The stored short is read as a flag: zero is false, any other value is true, so both
            // -1 and 1 read as true.
            get { return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID)); }
            set 
            {
                // True is written as -1 and false as 0. Code that compares the raw column with 1
                // will not find rows set through this property.
                if (value) 
                    this[KZBestandBuchenFieldID] = (short)-1; 
                else 
                    this[KZBestandBuchenFieldID] = (short)0; 
            } 
        }
        /// <summary>
        /// Gets or Sets Delivered volume in the goods receiving lot
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        public decimal? MengeLPGebucht
        {
            get { return GetNullableDecimal(MengeLPGebuchtFieldID); }
            set { this[MengeLPGebuchtFieldID] = value; }
        }
        /// <summary>
        /// This property returns the value of the property <see cref="MengeLPGebucht" />
		/// or decimal.MinValue, if the property was null.
        /// </summary>
        /// <value>Optional <see cref="decimal" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public decimal MengeLPGebuchtValue
        {
            get { return GetDecimal(MengeLPGebuchtFieldID); }
        }
        /// <summary>
        /// Gets or Sets Time stamp
        /// </summary>
        /// <value>Optional <see cref="byte[]" /></value> 
        [HiddenForDataBinding, Browsable(false)]
        public byte[] Timestamp
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }

         #endregion
        #region public members
        public override Type EntityType
        {
            get { return typeof(ArchivEKPosLagerItem); }
        }

        #endregion
        #region internal members

        #endregion
        #region protected members
        #endregion
        #region private members
        #endregion

        #region factory methods
		/// <summary>
		/// Builds a new entity bound to adapter, with only the key set. Nothing is read from or
		/// written to the store here.
		/// </summary>
		public static ArchivEKPosLagerItem Create(IEntityAdapter adapter, 
		                                                   int aenderungsNr, 
		                                                   int belPosID, 
		                                                   int platzID, 
		                                                   short mandant)
		{
			return new ArchivEKPosLagerItem(aenderungsNr, belPosID, platzID, mandant) { Adapter = adapter };  
		}
			
		/// <summary>
		/// Reads with UncommittedSnapshot set to false.
		/// </summary>
		public static ArchivEKPosLagerItem Fetch(IEntityAdapter adapter, 
		                                                  int aenderungsNr, 
		                                                  int belPosID, 
		                                                  int platzID, 
		                                                  short mandant)
		{
			return Fetch(adapter, 
				aenderungsNr, 
				belPosID, 
				platzID, 
				mandant, 
				false);
		}
		
		/// <summary>
		/// All four key fields go into the clause, so at most the one row with that full key
		/// matches. Setting uncommittedSnapshot to true lets the read see data that is not yet
		/// committed.
		/// </summary>
		public static ArchivEKPosLagerItem Fetch(IEntityAdapter adapter, 
		                                                  int aenderungsNr, 
		                                                  int belPosID, 
		                                                  int platzID, 
		                                                  short mandant, 
		                                                  bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Whatever adapter.Fetch returns is passed through unchanged, including the case where no
		/// row matches.
		/// </summary>
		public static ArchivEKPosLagerItem Fetch(IEntityAdapter adapter, 
		                                                 QueryParameterList parameters)
		{
		
			return adapter.Fetch<ArchivEKPosLagerItem>(parameters);
		}
		
		/// <summary>
		/// Builds a detached item holding only the key and asks the adapter to delete it. Failure
		/// is reported as false instead of an exception, so a missing row and a failed delete
		/// cannot be told apart.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, 
		                          int aenderungsNr, 
		                          int belPosID, 
		                          int platzID, 
		                          short mandant)
		{
			var item = new ArchivEKPosLagerItem(aenderungsNr, belPosID, platzID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

        /// <summary>
        /// This entity has no child data to keep in step, so the override does nothing.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
	}
}

using System;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Archived serial number of a purchase line. Seriennummer is part of the key, so one line can
	/// hold many rows, one for each serial number.
	/// </summary>
	[Serializable]
    public class ArchivEKPosSerienNrItem : EntityItem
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
	    public const string BelPosIdFieldID = "BelPosId";

        /// <summary>
	    /// Slot ID
	    /// </summary>
	    /// <value><see cref="int" />, Mandatory</value> 
	    public const string PlatzIDFieldID = "PlatzID";

        /// <summary>
	    /// Serial number
	    /// </summary>
	    /// <value><see cref="string" />, Mandatory</value> 
	    public const string SeriennummerFieldID = "Seriennummer";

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
	    /// Book on Stock
	    /// </summary>
	    /// <value><see cref="short" />, Mandatory</value> 
	    public const string KZBestandBuchenFieldID = "KZBestandBuchen";

        /// <summary>
	    /// Time stamp
	    /// </summary>
	    /// <value><see cref="byte[]" />, Optional</value> 
	    public const string TimestampFieldID = "Timestamp";
        #endregion
        #region constructors
        public ArchivEKPosSerienNrItem()
		{
            // do nothing
		}
		
		/// <summary>
		/// Sets the five key fields only. BelPosStID and the flag stay unset.
		/// </summary>
		public ArchivEKPosSerienNrItem(int aenderungsNr, int belPosId, int platzID, string seriennummer, short mandant)
		{
			AenderungsNr = aenderungsNr;
			BelPosId = belPosId;
			PlatzID = platzID;
			Seriennummer = seriennummer;
			Mandant = mandant;
			
		}
		
		public ArchivEKPosSerienNrItem(ArchivEKPosSerienNrItem source)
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
        public int BelPosId
        {
            get { return GetInt32(BelPosIdFieldID); }
            set { this[BelPosIdFieldID] = value; }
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
        /// Gets or Sets Serial number
        /// </summary>
        /// <value>Mandatory <see cref="string" /></value> 
        public string Seriennummer
        {
            get { return GetString(SeriennummerFieldID); }
            set { this[SeriennummerFieldID] = value; }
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
            // Returns int.MinValue when BelPosStID is null.
            get { return GetInt32(BelPosStIDFieldID); }
        }
        /// <summary>
        /// Gets or Sets Book on Stock
        /// </summary>
        /// <value>Mandatory <see cref="short" /></value> 
        public bool KZBestandBuchen
        {
            // Any non-zero stored value reads as true.
            get { return Convert.ToBoolean(GetInt16(KZBestandBuchenFieldID)); }
            set 
            {
                // True is stored as -1 and false as 0.
                if (value) 
                    this[KZBestandBuchenFieldID] = (short)-1; 
                else 
                    this[KZBestandBuchenFieldID] = (short)0; 
            } 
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
            get { return typeof(ArchivEKPosSerienNrItem); }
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
		/// Returns a new unsaved entity bound to adapter with only the key filled in.
		/// </summary>
		public static ArchivEKPosSerienNrItem Create(IEntityAdapter adapter, 
		                                                          int aenderungsNr, 
		                                                          int belPosId, 
		                                                          int platzID, 
		                                                          string seriennummer, 
		                                                          short mandant)
		{
			return new ArchivEKPosSerienNrItem(aenderungsNr, belPosId, platzID, seriennummer, mandant) { Adapter = adapter };  
		}
			
		public static ArchivEKPosSerienNrItem Fetch(IEntityAdapter adapter, 
		                                                         int aenderungsNr, 
		                                                         int belPosId, 
		                                                         int platzID, 
		                                                         string seriennummer, 
		                                                         short mandant)
		{
			return Fetch(adapter, 
				aenderungsNr, 
				belPosId, 
				platzID, 
				seriennummer, 
				mandant, 
				false);
		}
		
		/// <summary>
		/// The serial number string is part of the clause. A null or different string matches a
		/// different row, or none.
		/// </summary>
		public static ArchivEKPosSerienNrItem Fetch(IEntityAdapter adapter, 
		                                                         int aenderungsNr, 
		                                                         int belPosId, 
		                                                         int platzID, 
		                                                         string seriennummer, 
		                                                         short mandant, 
		                                                         bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(AenderungsNrFieldID, aenderungsNr);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			
			return Fetch(adapter, parameters);
		}

		public static ArchivEKPosSerienNrItem Fetch(IEntityAdapter adapter, 
		                                                        QueryParameterList parameters)
		{
		
			return adapter.Fetch<ArchivEKPosSerienNrItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key through a detached item. Any failure is reported only as false.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, 
		                          int aenderungsNr, 
		                          int belPosId, 
		                          int platzID, 
		                          string seriennummer, 
		                          short mandant)
		{
			var item = new ArchivEKPosSerienNrItem(aenderungsNr, belPosId, platzID, seriennummer, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		#endregion

        /// <summary>
        /// No dependent data, so the override does nothing.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }
	}
}

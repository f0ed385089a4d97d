namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using System;
    using System.ComponentModel;
    

    
    //<summary>
	//LagerplatzbuchungenSerienNrItem.
	//<para>
	//Tabelle: LagerplatzbuchungenSerienNr
	//</para>
	//</summary>

	[Serializable()]
	public class LagerplatzbuchungenSerienNrItem : EntityItem
	{
		#region Constants
        /// <summary>
        /// Column keys; BuchungsID, Mandant and Seriennummer together form the key.
        /// </summary>
        public const string BuchungsIDFieldID = "BuchungsID";
        public const string SeriennummerFieldID = "Seriennummer";
        public const string MandantFieldID = "Mandant";
        public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		public LagerplatzbuchungenSerienNrItem() : base()
		{
		}

		/// <summary>
		/// Sets the full three-part key: posting, tenant and serial number.
		/// </summary>
		public LagerplatzbuchungenSerienNrItem(int buchungsID, short mandant, string seriennummer) : base()
		{
			this.BuchungsID = buchungsID;
			this.Mandant = mandant;
			this.Seriennummer = seriennummer;		
		}
		/// <summary>
		/// Unlike the posting and job copies, this keeps the source's key, so the copy is a
		/// duplicate of the same row.
		/// </summary>
		public LagerplatzbuchungenSerienNrItem(LagerplatzbuchungenSerienNrItem source) : base()
		{
			Clone(source);
		}
		#endregion

        #region public properties
		/// <summary>
		/// Type of the entity.
		/// </summary>
		public override  System.Type EntityType
		{
			get
			{
				return typeof(LagerplatzbuchungenSerienNrItem);
			}
		}
		#endregion

        #region Fields Properties
        public int BuchungsID
        {
            get
            {
            	return GetInt32(BuchungsIDFieldID);
            }
            set
            {
            	this[BuchungsIDFieldID] = value;
            }
        }
        
        /// <summary>
        /// Non-nullable string accessor, since the serial number is part of the key.
        /// </summary>
        public string Seriennummer
        {
            get
            {
            	return GetString(SeriennummerFieldID);
            }
            set
            {
            	this[SeriennummerFieldID] = value;
            }
        }
        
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
        
        [HiddenForDataBinding()]
        [System.ComponentModel.Browsable(false)]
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

	
		#region static Methods
        /// <summary>
		/// Created a new instance
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="seriennummer">Seriennummer</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrItem Create(IEntityAdapter adapter, int buchungsID, short mandant, string seriennummer)
        {            
            // Builds an item with only its key and the adapter attached; nothing is stored here.
            return new LagerplatzbuchungenSerienNrItem(buchungsID, mandant, seriennummer) { Adapter = adapter };
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="seriennummer">Seriennummer</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrItem Fetch(IEntityAdapter adapter, int buchungsID, short mandant, string seriennummer)
        {
            return Fetch(adapter, buchungsID, mandant, seriennummer, false);
        }
		/// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="seriennummer">Seriennummer</param>
		/// <param name="uncommittedSnapshot">Gets a value indicating whether to read or write on uncommitted data</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrItem Fetch(IEntityAdapter adapter, int buchungsID, short mandant, string seriennummer, bool uncommittedSnapshot)
        {
            QueryParameterList parameters = new QueryParameterList();
            parameters.UncommittedSnapshot = uncommittedSnapshot;
            // All three key parts are needed to pick out a single serial number row.
            parameters.AddClauseParameter(BuchungsIDFieldID, buchungsID);
            parameters.AddClauseParameter(MandantFieldID, mandant);
            parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
            return Fetch(adapter, parameters);
        }   
        /// <summary>
		/// Fetches a new dataset.
		/// </summary>
        /// <param name="adapter">Adapter used to create the dataset</param>
		/// <param name="parameters">Selection parameters</param>
		/// <returns></returns>
        public static LagerplatzbuchungenSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
        {
            return adapter.Fetch<LagerplatzbuchungenSerienNrItem>(parameters);
        }
        /// <summary>
        /// Deletes a number of records.
        /// </summary>
        /// <param name="adapter">Adapter used to delete the records</param>		
		/// <param name="buchungsID">BuchungsID</param>
		/// <param name="mandant">Mandant</param>
		/// <param name="seriennummer">Seriennummer</param>
		/// <returns>false if no record could be found to delete</returns>
        public static bool Delete(IEntityAdapter adapter, int buchungsID, short mandant, string seriennummer)
        {
            // Delete needs only the three-part key; returns false when the adapter does not report
            // success.
            var item = new LagerplatzbuchungenSerienNrItem(buchungsID, mandant, seriennummer);
            return adapter.TryDelete(item).IsSucceeded;
        }
		#endregion

        #region Data relation handling
        /// <summary>
        /// Serial number rows have no children, so nothing is propagated.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
        }      
        #endregion
    }    
}

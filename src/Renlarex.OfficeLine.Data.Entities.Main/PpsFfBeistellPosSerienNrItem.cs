using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// PpsFfBeistellPosSerienNrItem
	/// </summary>
	[Serializable]
	public class PpsFfBeistellPosSerienNrItem : EntityItem
	{
        #region Field ID's
        //*****Field ID's*****/
        public const string BelIdFieldID = "BelId";
        public const string BelPosIdFieldID = "BelPosId";
        public const string PlatzIdFieldID = "PlatzId";
        public const string MandantFieldID = "Mandant";
        /// <summary>
        /// The serial number is part of the key, so each serial gets its own row and a repeated
        /// serial under the same place maps to the same key.
        /// </summary>
        public const string SeriennummerFieldID = "Seriennummer";
        public const string TimestampFieldID = "Timestamp";
        #endregion		
#region Constructors		
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsFfBeistellPosSerienNrItem"></see> class.
        /// </summary>
        public PpsFfBeistellPosSerienNrItem()
        {
        }

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosSerienNrItem"/> class.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="seriennummer">Primary key property</param>
		public PpsFfBeistellPosSerienNrItem(int belId, int belPosId, int platzId, short mandant, string seriennummer)
		{			
			// Five key parts, the first four copied from the owning storage row.
			this.BelId = belId;			
			this.BelPosId = belPosId;			
			this.PlatzId = platzId;			
			this.Mandant = mandant;			
			this.Seriennummer = seriennummer;			
		}
        #endregion

        #region Clone
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosSerienNrItem"/> class by cloning an existing instance.
		/// </summary>
		/// <param name="source">An instance of <see cref="PpsFfBeistellPosSerienNrItem" /> to clone</param>
		public PpsFfBeistellPosSerienNrItem(PpsFfBeistellPosSerienNrItem source)
		{

			base.Clone(source);

		}
		#endregion
		
		#region Public properties



        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public int BelId 
		{
			get	{ return base.GetInt32(BelIdFieldID);}
			set	{ base[BelIdFieldID] = value;}
		}

        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public int BelPosId 
		{
			get	{ return base.GetInt32(BelPosIdFieldID);}
			set	{ base[BelPosIdFieldID] = value;}
		}

        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public int PlatzId 
		{
			get	{ return base.GetInt32(PlatzIdFieldID);}
			set	{ base[PlatzIdFieldID] = value;}
		}

        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public short Mandant 
		{
			get	{ return base.GetInt16(MandantFieldID);}
			set	{ base[MandantFieldID] = value;}
		}

        /// <summary>
        /// Primary key property
        /// 
        /// </summary>
		public string Seriennummer
		{
			// Unlike the other strings, this key field reads through GetString and has no nullable
			// variant.
			get	{ return base.GetString(SeriennummerFieldID);}
			set	{ base[SeriennummerFieldID] = value;}
		}

        [HiddenForDataBinding]
        [Browsable(false)]
        public Byte[] Timestamp 
		{
			get	{ return base.GetBytes(TimestampFieldID);}
			set	{ base[TimestampFieldID] = value;}
		}
		#endregion

#region Overrides
		public override Type EntityType
		{
			get {return typeof(PpsFfBeistellPosSerienNrItem);}
		}
#endregion



#region Static

        #region Create
		/// <summary>
		/// Create a new item with the specified fields initialized.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="seriennummer">Primary key property</param>
		public static PpsFfBeistellPosSerienNrItem Create(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string seriennummer)
		{
		    // The serial number is needed up front because it is part of the key.
		    return new PpsFfBeistellPosSerienNrItem(belId, belPosId, platzId, mandant, seriennummer) {Adapter = adapter};
		}
		#endregion		

		#region Fetch	
		/// <summary>
		/// Retrieves an instance of the <see cref="PpsFfBeistellPosSerienNrItem"/> type.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="seriennummer">Primary key property</param>
		/// <returns>An instance of <see cref="PpsFfBeistellPosSerienNrItem"/> that match with supplied parameters or <b>null</b> (<b>Nothing</b> in Visual Basic) if there is no match.</returns>
		public static PpsFfBeistellPosSerienNrItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string seriennummer)
		{
			return Fetch(adapter, belId, belPosId, platzId, mandant, seriennummer, false);
		}					


		/// <summary>
		///	Retrieves an instance of the <see cref="PpsFfBeistellPosSerienNrItem"/> type based on the specified criteria.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="seriennummer">Primary key property</param>
		/// <param name="uncommittedSnapshot">True to read uncommited Data</param>
		public static PpsFfBeistellPosSerienNrItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string seriennummer, bool uncommittedSnapshot)
		{
            // All five key parts are added, so at most one row matches.
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(BelIdFieldID, belId );
            parameters.AddClauseParameter(BelPosIdFieldID, belPosId );
            parameters.AddClauseParameter(PlatzIdFieldID, platzId );
            parameters.AddClauseParameter(MandantFieldID, mandant );
            parameters.AddClauseParameter(SeriennummerFieldID, seriennummer );
			
			return Fetch(adapter, parameters);
		}	


		/// <summary>
		/// Retrieves an instance of the <see cref="PpsFfBeistellPosSerienNrItem"/> type based on the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PpsFfBeistellPosSerienNrItem>(parameters);
		}
		#endregion
	
		#region Delete
		/// <summary>
		/// Deletes the item.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="seriennummer">Primary key property</param>
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, string seriennummer)
		{
            // The whole key, serial number included, must be given; a key-only item is passed to
            // the adapter and the outcome returned as a flag.
            PpsFfBeistellPosSerienNrItem item = new PpsFfBeistellPosSerienNrItem(belId, belPosId, platzId, mandant, seriennummer);
            return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion				

#endregion



        /// <summary>
        /// Serial rows own no children, so there is nothing to stamp.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {


        }
	}
}

/*
 * Represents one PJBelegePositionenSerienNr row as an entity with a six-value key: the five key
 * fields of PJBelegePositionenLagerItem plus the string Seriennummer.
 * PJBelegePositionenLagerItem.UpdateConstrainedData fills the five shared fields from the parent,
 * and callers supply Seriennummer. Properties read and write the inherited field store under the
 * FieldID strings that Fetch also uses as clause names. The item has no children, so its own
 * UpdateConstrainedData is empty.
 */
#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.Core;
	using Renlarex.Core.ComponentModel;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Entities;

	
	[Serializable]
	public class PJBelegePositionenSerienNrItem : EntityItem
	{
		
		public const string BelPosIDFieldID = "BelPosID";
        
		/// <summary>
		/// BelPosStID and PlatzID, together with BelPosID, Erfassungstyp and Mandant, carry the
		/// same names as in PJBelegePositionenLagerItem. That shared naming lets the parent's key
		/// values be copied straight across.
		/// </summary>
		public const string BelPosStIDFieldID = "BelPosStID";
        
		public const string PlatzIDFieldID = "PlatzID";
        
		public const string SeriennummerFieldID = "Seriennummer";
        
		public const string ErfassungstypFieldID = "Erfassungstyp";
        
		public const string MandantFieldID = "Mandant";
        
		public const string TimestampFieldID = "Timestamp";



		public PJBelegePositionenSerienNrItem() 
		{
		}
		
		/// <summary>
		/// Sets the six key fields only, leaving Timestamp unset.
		/// </summary>
		public PJBelegePositionenSerienNrItem(int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant) 
		{
		    this.BelPosID = belPosID;
            this.BelPosStID = belPosStID;
            this.PlatzID = platzID;
            this.Seriennummer = seriennummer;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
		}
		
		public PJBelegePositionenSerienNrItem(PJBelegePositionenSerienNrItem source) 
		{
			this.Clone(source);
		}
        #region Properties
        
        
        public int BelPosID 
        {
            get { return GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }

        
        public int BelPosStID 
        {
            get { return GetInt32(BelPosStIDFieldID); }
            set { this[BelPosStIDFieldID] = value; }
        }

        
        public int PlatzID 
        {
            get { return GetInt32(PlatzIDFieldID); }
            set { this[PlatzIDFieldID] = value; }
        }

        
        /// <summary>
        /// The one string-typed key field. It is read through GetString and passed to the query
        /// unchanged.
        /// </summary>
        public string Seriennummer 
        {
            get { return GetString(SeriennummerFieldID); }
            set { this[SeriennummerFieldID] = value; }
        }

        
        public int Erfassungstyp 
        {
            get { return GetInt32(ErfassungstypFieldID); }
            set { this[ErfassungstypFieldID] = value; }
        }

        
        public short Mandant 
        {
            get { return GetInt16(MandantFieldID); }
            set { this[MandantFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public byte[] Timestamp 
        {
            get { return GetBytes(TimestampFieldID); }
            set { this[TimestampFieldID] = value; }
        }


        #endregion

        #region Overrides
        public override Type EntityType
        {
            get { return typeof(PJBelegePositionenSerienNrItem); }
        }
        #endregion

		#region Public Static Methods

		/// <summary>
		/// Builds a key-only item bound to the adapter through the object initializer, without
		/// touching the adapter.
		/// </summary>
		public static PJBelegePositionenSerienNrItem Create(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant) 
		{
			return new PJBelegePositionenSerienNrItem(belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant){ Adapter = adapter };
		}

		public static PJBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant) 
		{
			return Fetch(adapter, belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant, false);
		}
		
		/// <summary>
		/// Adds six equality clauses, including one on the serial-number string. For example, (7,
		/// 1, 12, "A", 0, 2) filters on BelPosID=7, BelPosStID=1, PlatzID=12, Seriennummer="A",
		/// Erfassungstyp=0, Mandant=2.
		/// </summary>
		public static PJBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant, bool uncommittedSnapshot) 
		{
			var parmeters = new QueryParameterList();
			
			parmeters.UncommittedSnapshot = uncommittedSnapshot;
			
			parmeters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parmeters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
			parmeters.AddClauseParameter(PlatzIDFieldID, platzID);
			parmeters.AddClauseParameter(SeriennummerFieldID, seriennummer);
			parmeters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parmeters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parmeters);
		}

		public static PJBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenSerienNrItem>(parameters);
		}


		/// <summary>
		/// Deletes by key alone. A fresh six-key item goes to TryDelete, and only the IsSucceeded
		/// flag is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, int erfassungstyp, short mandant) 
		{
			var item = new PJBelegePositionenSerienNrItem(belPosID, belPosStID, platzID, seriennummer, erfassungstyp, mandant);
			
			return adapter.TryDelete(item).IsSucceeded;
		}			
		#endregion

		#region Overriden Methods
		/// <summary>
		/// Empty, because this entity declares no contained child types.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
#pragma warning restore 1591

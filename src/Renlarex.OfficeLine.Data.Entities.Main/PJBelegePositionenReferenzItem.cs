/*
 * Represents one PJBelegePositionenReferenz row as an entity whose key has eight values: BelPosID,
 * Referenz1 through Referenz5, Erfassungstyp and Mandant. Every property reads and writes the
 * inherited field store under its FieldID string, and Fetch reuses those strings as clause names.
 * The non-key fields are nullable: VorID, BelID and VorPosID, the two statistic shorts, and Menge
 * and MengeBasis. Each has a hidden, read-only, non-nullable companion that reads the same field.
 * The item has no child sets, so UpdateConstrainedData has nothing to copy.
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
	public class PJBelegePositionenReferenzItem : EntityItem
	{
		
		/// <summary>
		/// The key group starts here and runs through MandantFieldID. Creating, fetching, deleting
		/// and FindItem all need all eight values.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
        
		public const string Referenz1FieldID = "Referenz1";
        
		public const string Referenz2FieldID = "Referenz2";
        
		public const string Referenz3FieldID = "Referenz3";
        
		public const string Referenz4FieldID = "Referenz4";
        
		public const string Referenz5FieldID = "Referenz5";
        
		public const string ErfassungstypFieldID = "Erfassungstyp";
        
		public const string MandantFieldID = "Mandant";
        
		/// <summary>
		/// VorID, BelID and VorPosID are not key fields. They are filled only through their
		/// setters, never by a constructor or Fetch argument.
		/// </summary>
		public const string VorIDFieldID = "VorID";
        
		public const string BelIDFieldID = "BelID";
        
		public const string VorPosIDFieldID = "VorPosID";
        
		public const string GleichgewichtsstatistikFieldID = "Gleichgewichtsstatistik";
        
		public const string GleichgewichtsstatistikReferenzFieldID = "GleichgewichtsstatistikReferenz";
        
		public const string MengeFieldID = "Menge";
        
		public const string MengeBasisFieldID = "MengeBasis";
        
		/// <summary>
		/// Timestamp is outside the key and is set nowhere in this class except through its setter.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";



		public PJBelegePositionenReferenzItem() 
		{
		}
		
		/// <summary>
		/// Sets only the eight key fields. Every nullable field and Timestamp stays unset, which is
		/// the shape Create and Delete produce.
		/// </summary>
		public PJBelegePositionenReferenzItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant) 
		{
		    this.BelPosID = belPosID;
            this.Referenz1 = referenz1;
            this.Referenz2 = referenz2;
            this.Referenz3 = referenz3;
            this.Referenz4 = referenz4;
            this.Referenz5 = referenz5;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
		}
		
		/// <summary>
		/// Copies the source's data through the inherited Clone.
		/// </summary>
		public PJBelegePositionenReferenzItem(PJBelegePositionenReferenzItem source) 
		{
			this.Clone(source);
		}
        #region Properties
        
        
        public int BelPosID 
        {
            get { return GetInt32(BelPosIDFieldID); }
            set { this[BelPosIDFieldID] = value; }
        }

        
        public int Referenz1 
        {
            get { return GetInt32(Referenz1FieldID); }
            set { this[Referenz1FieldID] = value; }
        }

        
        public int Referenz2 
        {
            get { return GetInt32(Referenz2FieldID); }
            set { this[Referenz2FieldID] = value; }
        }

        
        public int Referenz3 
        {
            get { return GetInt32(Referenz3FieldID); }
            set { this[Referenz3FieldID] = value; }
        }

        
        public int Referenz4 
        {
            get { return GetInt32(Referenz4FieldID); }
            set { this[Referenz4FieldID] = value; }
        }

        
        public int Referenz5 
        {
            get { return GetInt32(Referenz5FieldID); }
            set { this[Referenz5FieldID] = value; }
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

        
        /// <summary>
        /// A nullable view of VorID; VorIDValue reads the same field as a plain int.
        /// </summary>
        public int? VorID 
        {
            get { return GetNullableInt32(VorIDFieldID); }
            set { this[VorIDFieldID] = value; }
        }

        /// <summary>
        /// A non-nullable, read-only companion to VorID, hidden from data binding and property
        /// grids. Writes go through VorID.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int VorIDValue
        {
            get { return GetInt32(VorIDFieldID); }
        }

        
        /// <summary>
        /// BelID follows the same nullable-plus-Value pattern as VorID.
        /// </summary>
        public int? BelID 
        {
            get { return GetNullableInt32(BelIDFieldID); }
            set { this[BelIDFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int BelIDValue
        {
            get { return GetInt32(BelIDFieldID); }
        }

        
        /// <summary>
        /// VorPosID also follows the nullable-plus-Value pattern.
        /// </summary>
        public int? VorPosID 
        {
            get { return GetNullableInt32(VorPosIDFieldID); }
            set { this[VorPosIDFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public int VorPosIDValue
        {
            get { return GetInt32(VorPosIDFieldID); }
        }

        
        /// <summary>
        /// Gleichgewichtsstatistik is stored as a 16-bit value, read through the Int16 getters
        /// rather than the Int32 ones.
        /// </summary>
        public short? Gleichgewichtsstatistik 
        {
            get { return GetNullableInt16(GleichgewichtsstatistikFieldID); }
            set { this[GleichgewichtsstatistikFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public short GleichgewichtsstatistikValue
        {
            get { return GetInt16(GleichgewichtsstatistikFieldID); }
        }

        
        /// <summary>
        /// GleichgewichtsstatistikReferenz is also 16-bit, with its own hidden Value companion.
        /// </summary>
        public short? GleichgewichtsstatistikReferenz 
        {
            get { return GetNullableInt16(GleichgewichtsstatistikReferenzFieldID); }
            set { this[GleichgewichtsstatistikReferenzFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public short GleichgewichtsstatistikReferenzValue
        {
            get { return GetInt16(GleichgewichtsstatistikReferenzFieldID); }
        }

        
        /// <summary>
        /// Menge and MengeBasis are both nullable decimals. Their Value companions read the same
        /// fields through GetDecimal.
        /// </summary>
        public Decimal? Menge 
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        
        public Decimal? MengeBasis 
        {
            get { return GetNullableDecimal(MengeBasisFieldID); }
            set { this[MengeBasisFieldID] = value; }
        }

        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal MengeBasisValue
        {
            get { return GetDecimal(MengeBasisFieldID); }
        }

        /// <summary>
        /// Hidden from binding and property grids and carried as raw bytes.
        /// </summary>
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
            get { return typeof(PJBelegePositionenReferenzItem); }
        }
        #endregion

		#region Public Static Methods

		/// <summary>
		/// Builds a key-only item bound to the adapter through the object initializer, without
		/// touching the adapter.
		/// </summary>
		public static PJBelegePositionenReferenzItem Create(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant) 
		{
			return new PJBelegePositionenReferenzItem(belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant){ Adapter = adapter };
		}

		public static PJBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant) 
		{
			// Passes uncommittedSnapshot as false.
			return Fetch(adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant, false);
		}
		
		/// <summary>
		/// Adds one equality clause for each of the eight key fields. For example, (4, 1, 0, 0, 0,
		/// 0, 2, 1) filters on BelPosID=4, Referenz1=1, Referenz2 through Referenz5=0,
		/// Erfassungstyp=2, Mandant=1.
		/// </summary>
		public static PJBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant, bool uncommittedSnapshot) 
		{
			var parmeters = new QueryParameterList();
			
			parmeters.UncommittedSnapshot = uncommittedSnapshot;
			
			parmeters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parmeters.AddClauseParameter(Referenz1FieldID, referenz1);
			parmeters.AddClauseParameter(Referenz2FieldID, referenz2);
			parmeters.AddClauseParameter(Referenz3FieldID, referenz3);
			parmeters.AddClauseParameter(Referenz4FieldID, referenz4);
			parmeters.AddClauseParameter(Referenz5FieldID, referenz5);
			parmeters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parmeters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parmeters);
		}

		/// <summary>
		/// The lowest overload: the adapter runs whatever clauses the list holds.
		/// </summary>
		public static PJBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenReferenzItem>(parameters);
		}


		/// <summary>
		/// Deletes by key alone. A fresh item with only the eight key fields set goes to TryDelete,
		/// and only the IsSucceeded flag is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, int erfassungstyp, short mandant) 
		{
			var item = new PJBelegePositionenReferenzItem(belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, erfassungstyp, mandant);
			
			return adapter.TryDelete(item).IsSucceeded;
		}			
		#endregion

		#region Overriden Methods
		/// <summary>
		/// Empty, because this entity declares no contained child types whose keys would need
		/// filling.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}
#pragma warning restore 1591

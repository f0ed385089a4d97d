/*
 * Represents one PJBelegePositionenLager row as an entity addressed by five key values: BelPosID,
 * BelPosStID, PlatzID, Erfassungstyp and Mandant. Every property reads and writes the inherited
 * field store under its FieldID string, and Fetch uses the same strings as query clause names, so
 * a renamed constant changes both at once. The batch and serial-number child sets load on first
 * access and are then kept in the container. UpdateConstrainedData copies this item's five key
 * values into child items of either type.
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
	public class PJBelegePositionenLagerItem : EntityItem
	{
		
		/// <summary>
		/// The five constants from here down to MandantFieldID form the key group. The
		/// constructors, Fetch, Delete and UpdateConstrainedData all handle them together and in
		/// this order.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";
        
		public const string BelPosStIDFieldID = "BelPosStID";
        
		public const string PlatzIDFieldID = "PlatzID";
        
		public const string ErfassungstypFieldID = "Erfassungstyp";
        
		public const string MandantFieldID = "Mandant";
        
		public const string MengeBasisFieldID = "MengeBasis";
        
		public const string MengeFieldID = "Menge";
        
		/// <summary>
		/// Timestamp is outside the key. No constructor, Fetch or Delete in this class sets it.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";



		public PJBelegePositionenLagerItem() 
		{
		}
		
		/// <summary>
		/// Sets only the five key fields and leaves MengeBasis, Menge and Timestamp unset. Create
		/// and Delete build their items through this constructor.
		/// </summary>
		public PJBelegePositionenLagerItem(int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant) 
		{
		    this.BelPosID = belPosID;
            this.BelPosStID = belPosStID;
            this.PlatzID = platzID;
            this.Erfassungstyp = erfassungstyp;
            this.Mandant = mandant;
		}
		
		/// <summary>
		/// Copies the source's data through the inherited Clone rather than field by field.
		/// </summary>
		public PJBelegePositionenLagerItem(PJBelegePositionenLagerItem source) 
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

        
        public Decimal? MengeBasis 
        {
            get { return GetNullableDecimal(MengeBasisFieldID); }
            set { this[MengeBasisFieldID] = value; }
        }

        /// <summary>
        /// A non-nullable view of the same MengeBasis field, hidden from data binding and property
        /// grids. It has no setter, so writes go through MengeBasis.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal MengeBasisValue
        {
            get { return GetDecimal(MengeBasisFieldID); }
        }

        
        public Decimal? Menge 
        {
            get { return GetNullableDecimal(MengeFieldID); }
            set { this[MengeFieldID] = value; }
        }

        /// <summary>
        /// A non-nullable, read-only view of the Menge field, hidden from binding the same way as
        /// MengeBasisValue.
        /// </summary>
        [HiddenForDataBinding]
        [System.ComponentModel.Browsable(false)]
        public Decimal MengeValue
        {
            get { return GetDecimal(MengeFieldID); }
        }

        /// <summary>
        /// Kept out of binding and property grids and carried as raw bytes. Nothing in this class
        /// assigns it except through this setter.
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
            get { return typeof(PJBelegePositionenLagerItem); }
        }
        #endregion

        #region Children
        /// <summary>
        /// Looks up the child set in the container under "RelatedPJBelegePositionenChargen". On a
        /// miss it loads the set, links it back to this item and stores it, so later reads return
        /// the same instance without another fetch. The name must be identical in GetChild and
        /// AddChild, or every read would miss and reload.
        /// </summary>
        [TypeContained(typeof(PJBelegePositionenChargenItem))]
		public PJBelegePositionenChargenSet RelatedPJBelegePositionenChargen
		{
			get
			{
    			var set = (PJBelegePositionenChargenSet) Container.GetChild("RelatedPJBelegePositionenChargen");
    			if (set == null)
    			{
    				set = this.GetRelatedPJBelegePositionenChargen();
    				// Linking the parent happens before the set is stored, so the cached instance
    				// already refers to this item.
    				set.Parent = this;
    				Container.AddChild("RelatedPJBelegePositionenChargen", set);
    			}
    
    			return set;
			}
		}

        /// <summary>
        /// Uses the same load-once-and-store pattern as RelatedPJBelegePositionenChargen, under its
        /// own container name.
        /// </summary>
        [TypeContained(typeof(PJBelegePositionenSerienNrItem))]
		public PJBelegePositionenSerienNrSet RelatedPJBelegePositionenSerienNr
		{
			get
			{
    			var set = (PJBelegePositionenSerienNrSet) Container.GetChild("RelatedPJBelegePositionenSerienNr");
    			if (set == null)
    			{
    				set = this.GetRelatedPJBelegePositionenSerienNr();
    				set.Parent = this;
    				Container.AddChild("RelatedPJBelegePositionenSerienNr", set);
    			}
    
    			return set;
			}
		}

		#endregion

		#region Public Static Methods

		/// <summary>
		/// Builds a key-only item and binds it to the adapter through the object initializer, which
		/// runs after the constructor. Nothing is read from or written to the adapter here.
		/// </summary>
		public static PJBelegePositionenLagerItem Create(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant) 
		{
			return new PJBelegePositionenLagerItem(belPosID, belPosStID, platzID, erfassungstyp, mandant){ Adapter = adapter };
		}

		public static PJBelegePositionenLagerItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant) 
		{
			// Passes uncommittedSnapshot as false.
			return Fetch(adapter, belPosID, belPosStID, platzID, erfassungstyp, mandant, false);
		}
		
		/// <summary>
		/// Adds one equality clause per key field and hands the list to the adapter. For example,
		/// (7, 1, 12, 0, 2) yields BelPosID=7, BelPosStID=1, PlatzID=12, Erfassungstyp=0,
		/// Mandant=2.
		/// </summary>
		public static PJBelegePositionenLagerItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant, bool uncommittedSnapshot) 
		{
			var parmeters = new QueryParameterList();
			
			parmeters.UncommittedSnapshot = uncommittedSnapshot;
			
			parmeters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parmeters.AddClauseParameter(BelPosStIDFieldID, belPosStID);
			parmeters.AddClauseParameter(PlatzIDFieldID, platzID);
			parmeters.AddClauseParameter(ErfassungstypFieldID, erfassungstyp);
			parmeters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, parmeters);
		}

		public static PJBelegePositionenLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters) 
		{
			return adapter.Fetch<PJBelegePositionenLagerItem>(parameters);
		}


		/// <summary>
		/// Deletes by key alone. A fresh item with only the five key fields set, and no Adapter or
		/// Timestamp assigned, goes to TryDelete, and only the IsSucceeded flag of the result is
		/// returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, int erfassungstyp, short mandant) 
		{
			var item = new PJBelegePositionenLagerItem(belPosID, belPosStID, platzID, erfassungstyp, mandant);
			
			return adapter.TryDelete(item).IsSucceeded;
		}			
		#endregion

		#region Data-retrieval methods for Children
		
		/// <summary>
		/// An item in the New state gets an empty set without any query. Otherwise the batch rows
		/// are fetched with this item's five key values and uncommittedSnapshot false.
		/// </summary>
		public PJBelegePositionenChargenSet GetRelatedPJBelegePositionenChargen()
		{
			if (this.State == EntityDataState.New) return new PJBelegePositionenChargenSet();

			return PJBelegePositionenChargenSet.Fetch(this.Adapter,
                 this.BelPosID, this.BelPosStID, this.PlatzID, this.Erfassungstyp, this.Mandant, false);
		}

		
		/// <summary>
		/// Mirrors GetRelatedPJBelegePositionenChargen for serial numbers. The call matches the
		/// five-key, key-filtered overload of PJBelegePositionenSerienNrSet.Fetch.
		/// </summary>
		public PJBelegePositionenSerienNrSet GetRelatedPJBelegePositionenSerienNr()
		{
			if (this.State == EntityDataState.New) return new PJBelegePositionenSerienNrSet();

			return PJBelegePositionenSerienNrSet.Fetch(this.Adapter,
                 this.BelPosID, this.BelPosStID, this.PlatzID, this.Erfassungstyp, this.Mandant, false);
		}
		#endregion

		#region Overriden Methods
		/// <summary>
		/// Writes this item's five key values into a child of either contained type, so a batch or
		/// serial-number row added under this item carries its key. A child of any other type is
		/// left untouched.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			if (childEntity is PJBelegePositionenChargenItem)
			{
				((PJBelegePositionenChargenItem)childEntity).BelPosID = this.BelPosID;
				((PJBelegePositionenChargenItem)childEntity).BelPosStID = this.BelPosStID;
				((PJBelegePositionenChargenItem)childEntity).PlatzID = this.PlatzID;
				((PJBelegePositionenChargenItem)childEntity).Erfassungstyp = this.Erfassungstyp;
				((PJBelegePositionenChargenItem)childEntity).Mandant = this.Mandant;
				// Returning here ends the type checks after the first match.
				return;
			}
			if (childEntity is PJBelegePositionenSerienNrItem)
			{
				((PJBelegePositionenSerienNrItem)childEntity).BelPosID = this.BelPosID;
				((PJBelegePositionenSerienNrItem)childEntity).BelPosStID = this.BelPosStID;
				((PJBelegePositionenSerienNrItem)childEntity).PlatzID = this.PlatzID;
				((PJBelegePositionenSerienNrItem)childEntity).Erfassungstyp = this.Erfassungstyp;
				((PJBelegePositionenSerienNrItem)childEntity).Mandant = this.Mandant;
				return;
			}
		}
		#endregion
	}
}
#pragma warning restore 1591

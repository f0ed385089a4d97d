using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// PpsFfBeistellPosLagerItem
	/// </summary>
	[Serializable]
	public class PpsFfBeistellPosLagerItem : EntityItem
	{
        #region Field ID's
        //*****Field ID's*****/
        public const string BelIdFieldID = "BelId";
        public const string BelPosIdFieldID = "BelPosId";
        /// <summary>
        /// PlatzId adds the storage place to the position key, so one position can draw from
        /// several places, one row each.
        /// </summary>
        public const string PlatzIdFieldID = "PlatzId";
        public const string MandantFieldID = "Mandant";
        public const string LagerbezeichnungFieldID = "Lagerbezeichnung";
        public const string LagerBuchIdFieldID = "LagerBuchId";
        public const string MengeFieldID = "Menge";
        public const string TimestampFieldID = "Timestamp";
        #endregion		
#region Constructors		
        /// <summary>
        /// Initializes a new instance of the <see cref="PpsFfBeistellPosLagerItem"></see> class.
        /// </summary>
        public PpsFfBeistellPosLagerItem()
        {
        }

		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosLagerItem"/> class.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		public PpsFfBeistellPosLagerItem(int belId, int belPosId, int platzId, short mandant)
		{			
			// All four key parts are set, matching the key that child serial and batch rows
			// inherit.
			this.BelId = belId;			
			this.BelPosId = belPosId;			
			this.PlatzId = platzId;			
			this.Mandant = mandant;			
		}
        #endregion

        #region Clone
		/// <summary>
		/// Initializes a new instance of the <see cref="PpsFfBeistellPosLagerItem"/> class by cloning an existing instance.
		/// </summary>
		/// <param name="source">An instance of <see cref="PpsFfBeistellPosLagerItem" /> to clone</param>
		public PpsFfBeistellPosLagerItem(PpsFfBeistellPosLagerItem source)
		{

			// Unlike the position item, the clone keeps every key field, so the copy has the same
			// key as its source until one is changed.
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

		public string Lagerbezeichnung 
		{
			get	{ return base.GetNullableString(LagerbezeichnungFieldID);}
			set	{ base[LagerbezeichnungFieldID] = value;}
		}

        /// <summary>
        /// LagerbezeichnungValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public string LagerbezeichnungValue
		{
			get	{ return base.GetString(LagerbezeichnungFieldID ); }
		}

		public Nullable<int> LagerBuchId 
		{
			get	{ return base.GetNullableInt32(LagerBuchIdFieldID);}
			set	{ base[LagerBuchIdFieldID] = value;}
		}

        /// <summary>
        /// LagerBuchIdValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public int LagerBuchIdValue
		{
			get	{ return base.GetInt32(LagerBuchIdFieldID ); }
		}

		public Nullable<decimal> Menge 
		{
			get	{ return base.GetNullableDecimal(MengeFieldID);}
			set	{ base[MengeFieldID] = value;}
		}

        /// <summary>
        /// MengeValue
        /// </summary>
        [HiddenForDataBinding]
        [Browsable(false)]
        public decimal MengeValue
		{
			get	{ return base.GetDecimal(MengeFieldID ); }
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
			get {return typeof(PpsFfBeistellPosLagerItem);}
		}
#endregion

#region Related properties

        /// <summary>
        /// Serial numbers and batches are separate lazily loaded sets, each cached in the container
        /// under its own key.
        /// </summary>
        [TypeContained(typeof(PpsFfBeistellPosSerienNrItem))]
        public PpsFfBeistellPosSerienNrSet RelatedPpsFfBeistellPosSerienNr
        {
            get
            {
			    PpsFfBeistellPosSerienNrSet collection = (PpsFfBeistellPosSerienNrSet)Container.GetChild("RelatedPpsFfBeistellPosSerienNr");
			    if (collection == null) 
			    {				
				    collection = GetRelatedPpsFfBeistellPosSerienNr();
				    collection.Parent = this;
                    Container.AddChild("RelatedPpsFfBeistellPosSerienNr", collection);
			    }
			    return collection;
            }

        }

        [TypeContained(typeof(PpsFfBeistellPosChargenItem))]
        public PpsFfBeistellPosChargenSet RelatedPpsFfBeistellPosChargen
        {
            get
            {
			    PpsFfBeistellPosChargenSet collection = (PpsFfBeistellPosChargenSet)Container.GetChild("RelatedPpsFfBeistellPosChargen");
			    if (collection == null) 
			    {				
				    collection = GetRelatedPpsFfBeistellPosChargen();
				    collection.Parent = this;
                    Container.AddChild("RelatedPpsFfBeistellPosChargen", collection);
			    }
			    return collection;
            }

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
		public static PpsFfBeistellPosLagerItem Create(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant)
		{
		    return new PpsFfBeistellPosLagerItem(belId, belPosId, platzId, mandant) {Adapter = adapter};
		}
		#endregion		

		#region Fetch	
		/// <summary>
		/// Retrieves an instance of the <see cref="PpsFfBeistellPosLagerItem"/> type.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <returns>An instance of <see cref="PpsFfBeistellPosLagerItem"/> that match with supplied parameters or <b>null</b> (<b>Nothing</b> in Visual Basic) if there is no match.</returns>
		public static PpsFfBeistellPosLagerItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant)
		{
			// The short overload always reads committed data.
			return Fetch(adapter, belId, belPosId, platzId, mandant, false);
		}					


		/// <summary>
		///	Retrieves an instance of the <see cref="PpsFfBeistellPosLagerItem"/> type based on the specified criteria.
		/// </summary>
		/// <param name="belId">Primary key property</param>
		/// <param name="belPosId">Primary key property</param>
		/// <param name="platzId">Primary key property</param>
		/// <param name="mandant">Primary key property</param>
		/// <param name="uncommittedSnapshot">True to read uncommited Data</param>
		public static PpsFfBeistellPosLagerItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
		{
            QueryParameterList parameters = new QueryParameterList { UncommittedSnapshot = uncommittedSnapshot };
            parameters.AddClauseParameter(BelIdFieldID, belId );
            parameters.AddClauseParameter(BelPosIdFieldID, belPosId );
            parameters.AddClauseParameter(PlatzIdFieldID, platzId );
            parameters.AddClauseParameter(MandantFieldID, mandant );
			
			return Fetch(adapter, parameters);
		}	


		/// <summary>
		/// Retrieves an instance of the <see cref="PpsFfBeistellPosLagerItem"/> type based on the specified criteria.
		/// </summary>
		public static PpsFfBeistellPosLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
            return adapter.Fetch<PpsFfBeistellPosLagerItem>(parameters);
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
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant)
		{
            // A key-only item is enough to delete the row; the outcome is returned as a flag.
            PpsFfBeistellPosLagerItem item = new PpsFfBeistellPosLagerItem(belId, belPosId, platzId, mandant);
            return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion				

#endregion

		#region Related entities Load Methods
		public PpsFfBeistellPosSerienNrSet GetRelatedPpsFfBeistellPosSerienNr()
		{
			// New storage rows return an empty set, as nothing can be stored under their key yet.
			if (State == EntityDataState.New) return new PpsFfBeistellPosSerienNrSet();
			return PpsFfBeistellPosSerienNrSet.Fetch(Adapter, this.BelId, this.BelPosId, this.PlatzId, this.Mandant, false);
		}

		public PpsFfBeistellPosChargenSet GetRelatedPpsFfBeistellPosChargen()
		{
			if (State == EntityDataState.New) return new PpsFfBeistellPosChargenSet();
			return PpsFfBeistellPosChargenSet.Fetch(Adapter, this.BelId, this.BelPosId, this.PlatzId, this.Mandant, false);
		}
		#endregion



        /// <summary>
        /// Both child types receive the four key parts of this storage row, so serials and batches
        /// always stay under the place they were added to.
        /// </summary>
        protected override void UpdateConstrainedData(IEntityItem childEntity)
        {
            if (childEntity is PpsFfBeistellPosSerienNrItem)
            {
                ((PpsFfBeistellPosSerienNrItem)childEntity).BelId = this.BelId;
                ((PpsFfBeistellPosSerienNrItem)childEntity).BelPosId = this.BelPosId;
                ((PpsFfBeistellPosSerienNrItem)childEntity).PlatzId = this.PlatzId;
                ((PpsFfBeistellPosSerienNrItem)childEntity).Mandant = this.Mandant;
            }
            if (childEntity is PpsFfBeistellPosChargenItem)
            {
                ((PpsFfBeistellPosChargenItem)childEntity).BelId = this.BelId;
                ((PpsFfBeistellPosChargenItem)childEntity).BelPosId = this.BelPosId;
                ((PpsFfBeistellPosChargenItem)childEntity).PlatzId = this.PlatzId;
                ((PpsFfBeistellPosChargenItem)childEntity).Mandant = this.Mandant;
            }


        }
	}
}

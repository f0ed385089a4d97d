using System;
using System.Text;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenLagerItem : EntityItem
	{
		/// <summary>
		/// These names are shared by the indexer and the Fetch clauses. PlatzId is the key part
		/// that sets this row apart from its parent's three-part key.
		/// </summary>
		public const string BelIdFieldID = "BelId";
		public const string BelPosIdFieldID = "BelPosId";
		public const string PlatzIdFieldID = "PlatzId";
		public const string MandantFieldID = "Mandant";
		public const string MengeFieldID = "Menge";
		public const string TimestampFieldID = "Timestamp";

		
		public PpsFfRetourenLagerItem() : base() 
		{
		}
		
		/// <summary>
		/// Fills the four key columns only, and Menge stays unset.
		/// </summary>
		public PpsFfRetourenLagerItem(int belId, int belPosId, int platzId, short mandant) : this() 
		{
			this.BelId = belId;
			this.BelPosId = belPosId;
			this.PlatzId = platzId;
			this.Mandant = mandant;
		}

		
		/// <summary>
		/// Chains to the parameterless constructor before Clone copies the values of source.
		/// </summary>
		public PpsFfRetourenLagerItem(PpsFfRetourenLagerItem source) : this() 
		{
			this.Clone(source);
		}
		
		#region Public Properties

		public int BelId 
		{
			get
			{
				return this.GetInt32(BelIdFieldID);
			}
			set
			{
				this[BelIdFieldID] = value;
			}
		}
		public int BelPosId 
		{
			get
			{
				return this.GetInt32(BelPosIdFieldID);
			}
			set
			{
				this[BelPosIdFieldID] = value;
			}
		}
		public int PlatzId 
		{
			get
			{
				return this.GetInt32(PlatzIdFieldID);
			}
			set
			{
				this[PlatzIdFieldID] = value;
			}
		}
		public short Mandant 
		{
			get
			{
				return this.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}
		
		/// <summary>
		/// Menge is nullable. MengeValue reads the same field through the non-nullable getter, so
		/// code that must recognise an unset quantity should read this property instead.
		/// </summary>
		public decimal? Menge 
		{
			get
			{
				return this.GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}
		///<summary>
		///Gets the MengeID value of this PpsFfRetourenLagerItem as a non-nullable decimal.
		///</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeValue 
		{
			get
			{
				return this.GetDecimal(MengeFieldID);
			}
		}
		/// <summary>
		/// Hidden from data binding and property browsers by its attributes, and handled as a whole
		/// byte array.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp 
		{
			get
			{
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		#region Public Methods
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenLagerItem); } }
		
		#endregion
		
		#region Related Entities properties helper
		
		/// <summary>
		/// The set is loaded on first read, given this item as Parent, and then served from
		/// Container under a fixed name. Later reads therefore do not see rows stored after that
		/// first load.
		/// </summary>
		[TypeContained(typeof(PpsFfRetourenLgChargenItem))]
		public PpsFfRetourenLgChargenSet RelatedPpsFfRetourenLgChargen { get {
			var set = (PpsFfRetourenLgChargenSet)this.Container.GetChild("RelatedPpsFfRetourenLgChargen");
			if (set is null)
			{
				set = this.GetRelatedPpsFfRetourenLgChargen();
				set.Parent = this;
				this.Container.AddChild("RelatedPpsFfRetourenLgChargen", set);
			}
			return set;
		} }
		
		/// <summary>
		/// Uses the same lazy caching as the Chargen set, under a separate key name. That keeps the
		/// two child sets apart for the cast on GetChild.
		/// </summary>
		[TypeContained(typeof(PpsFfRetourenLgSerienNrItem))]
		public PpsFfRetourenLgSerienNrSet RelatedPpsFfRetourenLgSerienNr { get {
			var set = (PpsFfRetourenLgSerienNrSet)this.Container.GetChild("RelatedPpsFfRetourenLgSerienNr");
			if (set is null)
			{
				set = this.GetRelatedPpsFfRetourenLgSerienNr();
				set.Parent = this;
				this.Container.AddChild("RelatedPpsFfRetourenLgSerienNr", set);
			}
			return set;
		} }
		#endregion
		
		#region Static CRUD Methods
		/// <summary>
		/// Builds the item with its adapter in memory only. This call stores nothing.
		/// </summary>
		public static PpsFfRetourenLagerItem Create(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant)
		{
			return new PpsFfRetourenLagerItem(belId, belPosId, platzId, mandant) { Adapter = adapter };
		}
		
		public static PpsFfRetourenLagerItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant)
		{
			return Fetch(adapter, belId, belPosId, platzId, mandant, false);
		}
		
		/// <summary>
		/// All four parts become equality clauses, so PlatzId must be given here. To fetch every
		/// PlatzId of one position, use the three-key Fetch on PpsFfRetourenLagerSet.
		/// </summary>
		public static PpsFfRetourenLagerItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(BelIdFieldID, belId);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(PlatzIdFieldID, platzId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return PpsFfRetourenLagerItem.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenLagerItem>(parameters);
		}
		
		/// <summary>
		/// Sends a key-only item to TryDelete and returns only its IsSucceeded flag.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, int platzId, short mandant)
		{
			var item = new PpsFfRetourenLagerItem(belId, belPosId, platzId, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Public Methods
		
		/// <summary>
		/// A New item returns an empty set without a query. Otherwise this item's four key values
		/// select the Chargen rows, with UncommittedSnapshot false.
		/// </summary>
		public PpsFfRetourenLgChargenSet GetRelatedPpsFfRetourenLgChargen()
		{
			if (this.State == EntityDataState.New)
			{
				return new PpsFfRetourenLgChargenSet();
			}
			return PpsFfRetourenLgChargenSet.Fetch(this.Adapter, this.BelId, this.BelPosId, this.PlatzId, this.Mandant, false);
		}
		
		/// <summary>
		/// Applies the same New-state shortcut, then selects the SerienNr rows by all four key
		/// values of this item.
		/// </summary>
		public PpsFfRetourenLgSerienNrSet GetRelatedPpsFfRetourenLgSerienNr()
		{
			if (this.State == EntityDataState.New)
			{
				return new PpsFfRetourenLgSerienNrSet();
			}
			return PpsFfRetourenLgSerienNrSet.Fetch(this.Adapter, this.BelId, this.BelPosId, this.PlatzId, this.Mandant, false);
		}
		#endregion
        /// <summary>
        /// This method is used by EntityItem instances to update column values
        /// of child items that are loaded in the context of this item.
        /// It updates the child's column values
        /// of the constraint columns in the child relations for this EntityItem.
        /// </summary>
        /// <param name="childEntity">Entity which has been inserted into this item's container and is being loaded.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
			// Each child gets all four key parts, PlatzId included, so it stays bound to this
			// exact storage line. For example, a parent with BelId 10, BelPosId 3, PlatzId 7 and
			// Mandant 1 writes those four into the child, while the child's Charge or SerienNr is
			// left untouched. The first matching branch returns.
			if (childEntity is PpsFfRetourenLgChargenItem)
			{
				((PpsFfRetourenLgChargenItem)childEntity).BelId = this.BelId;
				((PpsFfRetourenLgChargenItem)childEntity).BelPosId = this.BelPosId;
				((PpsFfRetourenLgChargenItem)childEntity).PlatzId = this.PlatzId;
				((PpsFfRetourenLgChargenItem)childEntity).Mandant = this.Mandant;
				return;
			}
			if (childEntity is PpsFfRetourenLgSerienNrItem)
			{
				((PpsFfRetourenLgSerienNrItem)childEntity).BelId = this.BelId;
				((PpsFfRetourenLgSerienNrItem)childEntity).BelPosId = this.BelPosId;
				((PpsFfRetourenLgSerienNrItem)childEntity).PlatzId = this.PlatzId;
				((PpsFfRetourenLgSerienNrItem)childEntity).Mandant = this.Mandant;
				return;
			}
			
		}
		
	}
}

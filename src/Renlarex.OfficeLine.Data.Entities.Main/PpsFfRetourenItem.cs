using System;
using System.Text;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenItem : EntityItem
	{
		/// <summary>
		/// These names serve both as indexer keys for the stored values and as clause parameter
		/// names in Fetch, so renaming one changes the column it addresses in both places.
		/// </summary>
		public const string BelIdFieldID = "BelId";
		public const string BelPosIdFieldID = "BelPosId";
		public const string MandantFieldID = "Mandant";
		public const string VorPosIdFieldID = "VorPosId";
		public const string BelIdFaFieldID = "BelIdFa";
		public const string MengeRetourFieldID = "MengeRetour";
		public const string GutmengeRetourFieldID = "GutmengeRetour";
		public const string RueckmeldungIdFmFieldID = "RueckmeldungIdFm";
		public const string RueckmeldungIdFfFieldID = "RueckmeldungIdFf";
		public const string TimestampFieldID = "Timestamp";

		
		public PpsFfRetourenItem() : base() 
		{
		}
		
		/// <summary>
		/// Sets only the three key columns. All other values stay unset until they are assigned or
		/// loaded.
		/// </summary>
		public PpsFfRetourenItem(int belId, int belPosId, short mandant) : this() 
		{
			this.BelId = belId;
			this.BelPosId = belPosId;
			this.Mandant = mandant;
		}

		
		/// <summary>
		/// Chains to the parameterless constructor so base initialisation runs before Clone fills
		/// this item from source.
		/// </summary>
		public PpsFfRetourenItem(PpsFfRetourenItem source) : this() 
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
		public int VorPosId 
		{
			get
			{
				return this.GetInt32(VorPosIdFieldID);
			}
			set
			{
				this[VorPosIdFieldID] = value;
			}
		}
		/// <summary>
		/// The column is nullable. BelIdFaValue reads the same field through the non-nullable
		/// GetInt32, so use this property when a missing value must be told apart.
		/// </summary>
		public int? BelIdFa 
		{
			get
			{
				return this.GetNullableInt32(BelIdFaFieldID);
			}
			set
			{
				this[BelIdFaFieldID] = value;
			}
		}
		///<summary>
		///Gets the BelIdFaID value of this PpsFfRetourenItem as a non-nullable int.
		///</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int BelIdFaValue 
		{
			get
			{
				return this.GetInt32(BelIdFaFieldID);
			}
		}
		
		/// <summary>
		/// MengeRetour and GutmengeRetour are separate nullable decimals. Each has its own
		/// non-nullable Value reader over the same field.
		/// </summary>
		public decimal? MengeRetour 
		{
			get
			{
				return this.GetNullableDecimal(MengeRetourFieldID);
			}
			set
			{
				this[MengeRetourFieldID] = value;
			}
		}
		///<summary>
		///Gets the MengeRetourID value of this PpsFfRetourenItem as a non-nullable decimal.
		///</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal MengeRetourValue 
		{
			get
			{
				return this.GetDecimal(MengeRetourFieldID);
			}
		}
		
		public decimal? GutmengeRetour 
		{
			get
			{
				return this.GetNullableDecimal(GutmengeRetourFieldID);
			}
			set
			{
				this[GutmengeRetourFieldID] = value;
			}
		}
		///<summary>
		///Gets the GutmengeRetourID value of this PpsFfRetourenItem as a non-nullable decimal.
		///</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal GutmengeRetourValue 
		{
			get
			{
				return this.GetDecimal(GutmengeRetourFieldID);
			}
		}
		
		public int? RueckmeldungIdFm 
		{
			get
			{
				return this.GetNullableInt32(RueckmeldungIdFmFieldID);
			}
			set
			{
				this[RueckmeldungIdFmFieldID] = value;
			}
		}
		///<summary>
		///Gets the RueckmeldungIdFmID value of this PpsFfRetourenItem as a non-nullable int.
		///</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RueckmeldungIdFmValue 
		{
			get
			{
				return this.GetInt32(RueckmeldungIdFmFieldID);
			}
		}
		
		public int? RueckmeldungIdFf 
		{
			get
			{
				return this.GetNullableInt32(RueckmeldungIdFfFieldID);
			}
			set
			{
				this[RueckmeldungIdFfFieldID] = value;
			}
		}
		///<summary>
		///Gets the RueckmeldungIdFfID value of this PpsFfRetourenItem as a non-nullable int.
		///</summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public int RueckmeldungIdFfValue 
		{
			get
			{
				return this.GetInt32(RueckmeldungIdFfFieldID);
			}
		}
		/// <summary>
		/// The attributes keep this out of data binding and property browsers. The bytes are read
		/// and written as a whole array through GetBytes and the indexer.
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
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenItem); } }
		
		#endregion
		
		#region Related Entities properties helper
		
		/// <summary>
		/// On first access the set is loaded through GetRelatedPpsFfRetourenMat, given this item as
		/// Parent, and cached in Container under a fixed name. Later accesses return the cached
		/// set, so edits to it persist between reads and it is not reloaded from the store.
		/// </summary>
		[TypeContained(typeof(PpsFfRetourenMatItem))]
		public PpsFfRetourenMatSet RelatedPpsFfRetourenMat { get {
			var set = (PpsFfRetourenMatSet)this.Container.GetChild("RelatedPpsFfRetourenMat");
			if (set is null)
			{
				set = this.GetRelatedPpsFfRetourenMat();
				set.Parent = this;
				this.Container.AddChild("RelatedPpsFfRetourenMat", set);
			}
			return set;
		} }
		
		/// <summary>
		/// Caches the same way as RelatedPpsFfRetourenMat but under its own key string. The two key
		/// strings must stay different, or the cast on GetChild would receive the wrong set type.
		/// </summary>
		[TypeContained(typeof(PpsFfRetourenLagerItem))]
		public PpsFfRetourenLagerSet RelatedPpsFfRetourenLager { get {
			var set = (PpsFfRetourenLagerSet)this.Container.GetChild("RelatedPpsFfRetourenLager");
			if (set is null)
			{
				set = this.GetRelatedPpsFfRetourenLager();
				set.Parent = this;
				this.Container.AddChild("RelatedPpsFfRetourenLager", set);
			}
			return set;
		} }
		#endregion
		
		#region Static CRUD Methods
		/// <summary>
		/// Builds the item in memory with the adapter attached. Create itself writes nothing to the
		/// store.
		/// </summary>
		public static PpsFfRetourenItem Create(IEntityAdapter adapter, int belId, int belPosId, short mandant)
		{
			return new PpsFfRetourenItem(belId, belPosId, mandant) { Adapter = adapter };
		}
		
		/// <summary>
		/// Passes false for uncommittedSnapshot.
		/// </summary>
		public static PpsFfRetourenItem Fetch(IEntityAdapter adapter, int belId, int belPosId, short mandant)
		{
			return Fetch(adapter, belId, belPosId, mandant, false);
		}
		
		/// <summary>
		/// Each key part becomes an equality clause named by its FieldID constant. For example,
		/// BelId 10, BelPosId 3 and Mandant 1 add the clauses BelId=10, BelPosId=3 and Mandant=1
		/// before the adapter runs the query.
		/// </summary>
		public static PpsFfRetourenItem Fetch(IEntityAdapter adapter, int belId, int belPosId, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(BelIdFieldID, belId);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return PpsFfRetourenItem.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenItem>(parameters);
		}
		
		/// <summary>
		/// Deletes by key alone. A fresh item carrying just BelId, BelPosId and Mandant is handed
		/// to TryDelete, and only the result's IsSucceeded flag is returned to the caller.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, short mandant)
		{
			var item = new PpsFfRetourenItem(belId, belPosId, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Public Methods
		
		/// <summary>
		/// An item in the New state skips the query and gets an empty set. Otherwise the Mat rows
		/// are fetched by this item's BelId, BelPosId and Mandant, through its own Adapter, with
		/// UncommittedSnapshot false.
		/// </summary>
		public PpsFfRetourenMatSet GetRelatedPpsFfRetourenMat()
		{
			if (this.State == EntityDataState.New)
			{
				return new PpsFfRetourenMatSet();
			}
			return PpsFfRetourenMatSet.Fetch(this.Adapter, this.BelId, this.BelPosId, this.Mandant, false);
		}
		
		/// <summary>
		/// Applies the same New-state shortcut as the Mat loader. Otherwise it calls the three-key
		/// overload of PpsFfRetourenLagerSet.Fetch, which leaves PlatzId open.
		/// </summary>
		public PpsFfRetourenLagerSet GetRelatedPpsFfRetourenLager()
		{
			if (this.State == EntityDataState.New)
			{
				return new PpsFfRetourenLagerSet();
			}
			return PpsFfRetourenLagerSet.Fetch(this.Adapter, this.BelId, this.BelPosId, this.Mandant, false);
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
			// The two child types are checked in turn, and each branch returns after copying. For
			// a parent with BelId 10, BelPosId 3 and Mandant 1, a PpsFfRetourenLagerItem child
			// ends with those three values while its own PlatzId is left as it was. Any other
			// child type is left untouched.
			if (childEntity is PpsFfRetourenMatItem)
			{
				((PpsFfRetourenMatItem)childEntity).BelId = this.BelId;
				((PpsFfRetourenMatItem)childEntity).BelPosId = this.BelPosId;
				((PpsFfRetourenMatItem)childEntity).Mandant = this.Mandant;
				return;
			}
			if (childEntity is PpsFfRetourenLagerItem)
			{
				((PpsFfRetourenLagerItem)childEntity).BelId = this.BelId;
				((PpsFfRetourenLagerItem)childEntity).BelPosId = this.BelPosId;
				((PpsFfRetourenLagerItem)childEntity).Mandant = this.Mandant;
				return;
			}
			
		}
		
	}
}

using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ItemBase class for EKBelegeStaffelrabatteItem.
	/// </summary>
	[Serializable]
	public class EKBelegeStaffelrabatteItem : EntityItem
	{
		#region Native Properties
		/// <summary>
		/// BelID - int
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// RabattID - int
		/// </summary>
		public const string RabattIDFieldID = "RabattID";

		/// <summary>
		/// Mandant - short
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// Rabattwert - decimal
		/// </summary>
		public const string RabattwertFieldID = "Rabattwert";

		/// <summary>
		/// RabattProzent - decimal
		/// </summary>
		public const string RabattProzentFieldID = "RabattProzent";

		/// <summary>
		/// AbWert - decimal
		/// </summary>
		public const string AbWertFieldID = "AbWert";

		/// <summary>
		/// Sortierung - short
		/// </summary>
		public const string SortierungFieldID = "Sortierung";

		/// <summary>
		/// Rabattbasis - decimal
		/// </summary>
		public const string RabattbasisFieldID = "Rabattbasis";

		/// <summary>
		/// Timestamp - byte[]
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		public EKBelegeStaffelrabatteItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		public EKBelegeStaffelrabatteItem(int belID, int rabattID, short mandant)
		{
			// The document ID, the discount ID and the client form the key that Fetch, Delete and
			// lookups match on.
			this.BelID = belID;
			this.RabattID = rabattID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegeStaffelrabatteItem">EKBelegeStaffelrabatteItem</see> class.<br/>
		/// This constructor is considered as the 'copy constructor'. Sets the current item by the values of the item it was passed as the parameter.
		/// </summary>
		/// <param name="source">Refers to the source item which should be copied.</param>
		public EKBelegeStaffelrabatteItem(EKBelegeStaffelrabatteItem source)
		{
			// Copies every field value from the source, the key and Timestamp included.
			this.Clone(source);
		}
		#endregion

		#region Public Properties
		/// <summary>
		/// Gets or sets BelID
		/// </summary>		
		public int BelID
		{
			get
			{
				return this.GetInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets RabattID
		/// </summary>		
		public int RabattID
		{
			get
			{
				return this.GetInt32(RabattIDFieldID);
			}
			set
			{
				this[RabattIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets Mandant
		/// </summary>		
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
		/// Gets or sets Rabattwert
		/// </summary>		
		public decimal? Rabattwert
		{
			get
			{
				// Null means no value was assigned; RabattwertValue reports 0 for the same state,
				// so a missing value reads as a zero discount.
				return this.GetNullableDecimal(RabattwertFieldID);
			}
			set
			{
				this[RabattwertFieldID] = value;
			}
		}

		/// <summary>
		/// Gets Rabattwert. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattwertValue
		{
			get
			{
				return this.GetDecimal(RabattwertFieldID);
			}
		}

		/// <summary>
		/// Gets or sets RabattProzent
		/// </summary>		
		public decimal? RabattProzent
		{
			get
			{
				// Null and 0 are two different states here, but RabattProzentValue merges them.
				return this.GetNullableDecimal(RabattProzentFieldID);
			}
			set
			{
				this[RabattProzentFieldID] = value;
			}
		}

		/// <summary>
		/// Gets RabattProzent. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattProzentValue
		{
			get
			{
				return this.GetDecimal(RabattProzentFieldID);
			}
		}

		/// <summary>
		/// Gets or sets AbWert
		/// </summary>		
		public decimal? AbWert
		{
			get
			{
				// Null means no value is set; AbWertValue reads it as 0.
				return this.GetNullableDecimal(AbWertFieldID);
			}
			set
			{
				this[AbWertFieldID] = value;
			}
		}

		/// <summary>
		/// Gets AbWert. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal AbWertValue
		{
			get
			{
				return this.GetDecimal(AbWertFieldID);
			}
		}

		/// <summary>
		/// Gets or sets Sortierung
		/// </summary>		
		public short? Sortierung
		{
			get
			{
				// Nullable short; SortierungValue reports 0 when no value is set, which is the
				// same as an explicit 0.
				return this.GetNullableInt16(SortierungFieldID);
			}
			set
			{
				this[SortierungFieldID] = value;
			}
		}

		/// <summary>
		/// Gets Sortierung. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short SortierungValue
		{
			get
			{
				return this.GetInt16(SortierungFieldID);
			}
		}

		/// <summary>
		/// Gets or sets Rabattbasis
		/// </summary>		
		public decimal? Rabattbasis
		{
			get
			{
				// Null means no value; RabattbasisValue reports 0 for the same state.
				return this.GetNullableDecimal(RabattbasisFieldID);
			}
			set
			{
				this[RabattbasisFieldID] = value;
			}
		}

		/// <summary>
		/// Gets Rabattbasis. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal RabattbasisValue
		{
			get
			{
				return this.GetDecimal(RabattbasisFieldID);
			}
		}

		/// <summary>
		/// Gets or sets Timestamp
		/// </summary>		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// This is the row version kept with the item; changing it alters what the adapter
				// later sends back for this row.
				return this.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}
		#endregion

		#region Overridden Properties
		/// <summary>
		/// Gets the type of the entity. Redefines the base class implementation.
		/// </summary>
		/// <value></value>
		public override Type EntityType
		{
			get
			{
				return typeof(EKBelegeStaffelrabatteItem);
			}
		}
		#endregion

		#region Fetch and Factory
		/// <summary>
		/// Creates new instance of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belID"></param>
		/// <param name="rabattID"></param>
		/// <param name="mandant"></param>
		public static EKBelegeStaffelrabatteItem Create(IEntityAdapter adapter, int belID, int rabattID, short mandant)
		{
			// The item is only built in memory and tied to the adapter; nothing is written until
			// the adapter saves it.
			EKBelegeStaffelrabatteItem item = new EKBelegeStaffelrabatteItem(belID, rabattID, mandant);			
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belID"></param>
		/// <param name="rabattID"></param>
		/// <param name="mandant"></param>
		public static EKBelegeStaffelrabatteItem Fetch(IEntityAdapter adapter, int belID, int rabattID, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, belID, rabattID, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belID"></param>
		/// <param name="rabattID"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegeStaffelrabatteItem Fetch(IEntityAdapter adapter, int belID, int rabattID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key fields go into the clause, so this matches at most one discount row.
			parameters.AddClauseParameter(BelIDFieldID, belID);
			parameters.AddClauseParameter(RabattIDFieldID, rabattID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegeStaffelrabatteItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// What comes back when no row matches is decided by the adapter.
			return adapter.Fetch<EKBelegeStaffelrabatteItem>(parameters);
		}
		
		/// <summary>
		/// Performs the deletion of the <see cref="EKBelegeStaffelrabatteItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belID"></param>
		/// <param name="rabattID"></param>
		/// <param name="mandant"></param>
		public static bool Delete(IEntityAdapter adapter, int belID, int rabattID, short mandant)
		{
			// Only the key is set on this temporary item, so the delete goes by the key and sends
			// no Timestamp.
			EKBelegeStaffelrabatteItem item = new EKBelegeStaffelrabatteItem(belID, rabattID, mandant);
			// A missing row and a refused delete both come back as false.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		
		#region Private Helper Methods
		/// <summary>
		/// Updates all data in this object related to the child entity it was passed.
		/// </summary>
		/// <param name="childEntity">The <see cref="IEntityItem" /> which data has to be updated by this object</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}

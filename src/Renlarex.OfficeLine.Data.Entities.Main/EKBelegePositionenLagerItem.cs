using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ItemBase class for EKBelegePositionenLagerItem.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenLagerItem : EntityItem
	{
		#region Native Properties
		/// <summary>
		/// BelPosID - int
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// PlatzID - int
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";

		/// <summary>
		/// Mandant - short
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// BelPosStID - int
		/// </summary>
		public const string BelPosStIDFieldID = "BelPosStID";

		/// <summary>
		/// LagerbuchungID - int
		/// </summary>
		public const string LagerbuchungIDFieldID = "LagerbuchungID";

		/// <summary>
		/// MengeBasis - decimal
		/// </summary>
		public const string MengeBasisFieldID = "MengeBasis";

		/// <summary>
		/// Menge - decimal
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// KZBestandBuchen - short
		/// </summary>
		public const string KZBestandBuchenFieldID = "KZBestandBuchen";

		/// <summary>
		/// MengeLPGebucht - decimal
		/// </summary>
		public const string MengeLPGebuchtFieldID = "MengeLPGebucht";

		/// <summary>
		/// Timestamp - byte[]
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		public EKBelegePositionenLagerItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		public EKBelegePositionenLagerItem(int belPosID, int platzID, short mandant)
		{
			// These three fields form the key that Fetch, Delete and the set's FindItem match on,
			// so an item built here can address one stored row per client.
			this.BelPosID = belPosID;
			this.PlatzID = platzID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenLagerItem">EKBelegePositionenLagerItem</see> class.<br/>
		/// This constructor is considered as the 'copy constructor'. Sets the current item by the values of the item it was passed as the parameter.
		/// </summary>
		/// <param name="source">Refers to the source item which should be copied.</param>
		public EKBelegePositionenLagerItem(EKBelegePositionenLagerItem source)
		{
			// Copies every field value from the source, the key and Timestamp included, so the
			// copy addresses the same stored row.
			this.Clone(source);
		}
		#endregion

		#region Public Properties
		/// <summary>
		/// Gets or sets BelPosID
		/// </summary>		
		public int BelPosID
		{
			get
			{
				return this.GetInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets PlatzID
		/// </summary>		
		public int PlatzID
		{
			get
			{
				return this.GetInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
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
		/// Gets or sets BelPosStID
		/// </summary>		
		public int? BelPosStID
		{
			get
			{
				// A nullable column: null here means no value was assigned, while BelPosStIDValue
				// reports 0 for the same state.
				return this.GetNullableInt32(BelPosStIDFieldID);
			}
			set
			{
				this[BelPosStIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets BelPosStID. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelPosStIDValue
		{
			get
			{
				return this.GetInt32(BelPosStIDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets LagerbuchungID
		/// </summary>		
		public int? LagerbuchungID
		{
			get
			{
				// Null means no stock posting is linked; LagerbuchungIDValue hides that by
				// returning 0, so check this property when the difference matters.
				return this.GetNullableInt32(LagerbuchungIDFieldID);
			}
			set
			{
				this[LagerbuchungIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets LagerbuchungID. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int LagerbuchungIDValue
		{
			get
			{
				return this.GetInt32(LagerbuchungIDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets MengeBasis
		/// </summary>		
		public decimal? MengeBasis
		{
			get
			{
				return this.GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				this[MengeBasisFieldID] = value;
			}
		}

		/// <summary>
		/// Gets MengeBasis. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeBasisValue
		{
			get
			{
				return this.GetDecimal(MengeBasisFieldID);
			}
		}

		/// <summary>
		/// Gets or sets Menge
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

		/// <summary>
		/// Gets Menge. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return this.GetDecimal(MengeFieldID);
			}
		}

		/// <summary>
		/// Gets or sets KZBestandBuchen
		/// </summary>		
		public bool KZBestandBuchen
		{
			get
			{
				// Convert.ToBoolean treats any nonzero short as true, so a stored 1 and a stored
				// -1 both read as true.
				return Convert.ToBoolean(this.GetInt16(KZBestandBuchenFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, so a value read and written back comes out
				// as -1 even if 1 was stored.
				if (value)
				{
					this[KZBestandBuchenFieldID] = (short)-1;
				}
				else
				{
					this[KZBestandBuchenFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets MengeLPGebucht
		/// </summary>		
		public decimal? MengeLPGebucht
		{
			get
			{
				return this.GetNullableDecimal(MengeLPGebuchtFieldID);
			}
			set
			{
				this[MengeLPGebuchtFieldID] = value;
			}
		}

		/// <summary>
		/// Gets MengeLPGebucht. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public decimal MengeLPGebuchtValue
		{
			get
			{
				return this.GetDecimal(MengeLPGebuchtFieldID);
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
				// This is the row version kept with the item; changing or clearing it alters what
				// the adapter later sends back for this row.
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
				return typeof(EKBelegePositionenLagerItem);
			}
		}
		#endregion

		#region Fetch and Factory
		/// <summary>
		/// Creates new instance of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="platzID"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenLagerItem Create(IEntityAdapter adapter, int belPosID, int platzID, short mandant)
		{
			// The item is only built in memory and tied to the adapter; nothing is written until
			// the adapter saves it.
			EKBelegePositionenLagerItem item = new EKBelegePositionenLagerItem(belPosID, platzID, mandant);			
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="platzID"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenLagerItem Fetch(IEntityAdapter adapter, int belPosID, int platzID, short mandant)
		{
			// Defaults to false, the plain read, when no snapshot choice is given.
			return Fetch(adapter, belPosID, platzID, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="platzID"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenLagerItem Fetch(IEntityAdapter adapter, int belPosID, int platzID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All three key fields go into the clause, so this matches at most one row for the
			// client.
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(PlatzIDFieldID, platzID);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// What comes back when no row matches is decided by the adapter, not by this class.
			return adapter.Fetch<EKBelegePositionenLagerItem>(parameters);
		}
		
		/// <summary>
		/// Performs the deletion of the <see cref="EKBelegePositionenLagerItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="platzID"></param>
		/// <param name="mandant"></param>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int platzID, short mandant)
		{
			// Only the key is set on this temporary item; delete goes by the key and sends no
			// Timestamp.
			EKBelegePositionenLagerItem item = new EKBelegePositionenLagerItem(belPosID, platzID, mandant);
			// The result is reduced to a bool, so a missing row and a refused delete both come
			// back as false.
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

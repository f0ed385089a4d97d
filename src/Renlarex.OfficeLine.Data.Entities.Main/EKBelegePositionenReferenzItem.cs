using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ItemBase class for EKBelegePositionenReferenzItem.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenReferenzItem : EntityItem
	{
		#region Native Properties
		/// <summary>
		/// BelPosID - int
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		/// <summary>
		/// Referenz1 - int
		/// </summary>
		public const string Referenz1FieldID = "Referenz1";

		/// <summary>
		/// Referenz2 - int
		/// </summary>
		public const string Referenz2FieldID = "Referenz2";

		/// <summary>
		/// Referenz3 - int
		/// </summary>
		public const string Referenz3FieldID = "Referenz3";

		/// <summary>
		/// Referenz4 - int
		/// </summary>
		public const string Referenz4FieldID = "Referenz4";

		/// <summary>
		/// Referenz5 - int
		/// </summary>
		public const string Referenz5FieldID = "Referenz5";

		/// <summary>
		/// Mandant - short
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// VorID - int
		/// </summary>
		public const string VorIDFieldID = "VorID";

		/// <summary>
		/// BelID - int
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// VorPosID - int
		/// </summary>
		public const string VorPosIDFieldID = "VorPosID";

		/// <summary>
		/// Gleichgewichtsstatistik - short
		/// </summary>
		public const string GleichgewichtsstatistikFieldID = "Gleichgewichtsstatistik";

		/// <summary>
		/// GleichgewichtsstatistikReferenz - short
		/// </summary>
		public const string GleichgewichtsstatistikReferenzFieldID = "GleichgewichtsstatistikReferenz";

		/// <summary>
		/// Menge - decimal
		/// </summary>
		public const string MengeFieldID = "Menge";

		/// <summary>
		/// MengeBasis - decimal
		/// </summary>
		public const string MengeBasisFieldID = "MengeBasis";

		/// <summary>
		/// Timestamp - byte[]
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		public EKBelegePositionenReferenzItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		public EKBelegePositionenReferenzItem(int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			// All seven values form the key. Every Referenz slot must be given, even one that is
			// unused, because Fetch and Delete match on all of them.
			this.BelPosID = belPosID;
			this.Referenz1 = referenz1;
			this.Referenz2 = referenz2;
			this.Referenz3 = referenz3;
			this.Referenz4 = referenz4;
			this.Referenz5 = referenz5;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenReferenzItem">EKBelegePositionenReferenzItem</see> class.<br/>
		/// This constructor is considered as the 'copy constructor'. Sets the current item by the values of the item it was passed as the parameter.
		/// </summary>
		/// <param name="source">Refers to the source item which should be copied.</param>
		public EKBelegePositionenReferenzItem(EKBelegePositionenReferenzItem source)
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
		/// Gets or sets Referenz1
		/// </summary>		
		public int Referenz1
		{
			get
			{
				return this.GetInt32(Referenz1FieldID);
			}
			set
			{
				this[Referenz1FieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets Referenz2
		/// </summary>		
		public int Referenz2
		{
			get
			{
				return this.GetInt32(Referenz2FieldID);
			}
			set
			{
				this[Referenz2FieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets Referenz3
		/// </summary>		
		public int Referenz3
		{
			get
			{
				return this.GetInt32(Referenz3FieldID);
			}
			set
			{
				this[Referenz3FieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets Referenz4
		/// </summary>		
		public int Referenz4
		{
			get
			{
				return this.GetInt32(Referenz4FieldID);
			}
			set
			{
				this[Referenz4FieldID] = value;
			}
		}

		/// <summary>
		/// Gets or sets Referenz5
		/// </summary>		
		public int Referenz5
		{
			get
			{
				return this.GetInt32(Referenz5FieldID);
			}
			set
			{
				this[Referenz5FieldID] = value;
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
		/// Gets or sets VorID
		/// </summary>		
		public int? VorID
		{
			get
			{
				// Null means no value was assigned; VorIDValue gives 0 in that case, so 0 and
				// missing cannot be told apart through it.
				return this.GetNullableInt32(VorIDFieldID);
			}
			set
			{
				this[VorIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets VorID. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int VorIDValue
		{
			get
			{
				return this.GetInt32(VorIDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets BelID
		/// </summary>		
		public int? BelID
		{
			get
			{
				// Null means no value; BelIDValue reports 0 for the same state.
				return this.GetNullableInt32(BelIDFieldID);
			}
			set
			{
				this[BelIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets BelID. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int BelIDValue
		{
			get
			{
				return this.GetInt32(BelIDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets VorPosID
		/// </summary>		
		public int? VorPosID
		{
			get
			{
				// Null means no value; VorPosIDValue reports 0 for the same state.
				return this.GetNullableInt32(VorPosIDFieldID);
			}
			set
			{
				this[VorPosIDFieldID] = value;
			}
		}

		/// <summary>
		/// Gets VorPosID. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int VorPosIDValue
		{
			get
			{
				return this.GetInt32(VorPosIDFieldID);
			}
		}

		/// <summary>
		/// Gets or sets Gleichgewichtsstatistik
		/// </summary>		
		public short? Gleichgewichtsstatistik
		{
			get
			{
				// Stored as a nullable short, not as a -1/0 flag like KZBestandBuchen in the other
				// items; the value is passed through unchanged.
				return this.GetNullableInt16(GleichgewichtsstatistikFieldID);
			}
			set
			{
				this[GleichgewichtsstatistikFieldID] = value;
			}
		}

		/// <summary>
		/// Gets Gleichgewichtsstatistik. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short GleichgewichtsstatistikValue
		{
			get
			{
				return this.GetInt16(GleichgewichtsstatistikFieldID);
			}
		}

		/// <summary>
		/// Gets or sets GleichgewichtsstatistikReferenz
		/// </summary>		
		public short? GleichgewichtsstatistikReferenz
		{
			get
			{
				// Nullable short passed through unchanged; GleichgewichtsstatistikReferenzValue
				// reports 0 when no value is set.
				return this.GetNullableInt16(GleichgewichtsstatistikReferenzFieldID);
			}
			set
			{
				this[GleichgewichtsstatistikReferenzFieldID] = value;
			}
		}

		/// <summary>
		/// Gets GleichgewichtsstatistikReferenz. Does not return null but default value if field is not assigned a value.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short GleichgewichtsstatistikReferenzValue
		{
			get
			{
				return this.GetInt16(GleichgewichtsstatistikReferenzFieldID);
			}
		}

		/// <summary>
		/// Gets or sets Menge
		/// </summary>		
		public decimal? Menge
		{
			get
			{
				// Null and zero are two different states here, but MengeValue merges them into 0.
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
		/// Gets or sets MengeBasis
		/// </summary>		
		public decimal? MengeBasis
		{
			get
			{
				// Null and zero are two different states here, but MengeBasisValue merges them
				// into 0.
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
				return typeof(EKBelegePositionenReferenzItem);
			}
		}
		#endregion

		#region Fetch and Factory
		/// <summary>
		/// Creates new instance of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="referenz1"></param>
		/// <param name="referenz2"></param>
		/// <param name="referenz3"></param>
		/// <param name="referenz4"></param>
		/// <param name="referenz5"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenReferenzItem Create(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			// The item is only built in memory and tied to the adapter; nothing is written until
			// the adapter saves it.
			EKBelegePositionenReferenzItem item = new EKBelegePositionenReferenzItem(belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);			
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="referenz1"></param>
		/// <param name="referenz2"></param>
		/// <param name="referenz3"></param>
		/// <param name="referenz4"></param>
		/// <param name="referenz5"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="referenz1"></param>
		/// <param name="referenz2"></param>
		/// <param name="referenz3"></param>
		/// <param name="referenz4"></param>
		/// <param name="referenz5"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// All seven key fields go into the clause as equality tests, so a wrong value in any
			// Referenz slot finds nothing.
			parameters.AddClauseParameter(BelPosIDFieldID, belPosID);
			parameters.AddClauseParameter(Referenz1FieldID, referenz1);
			parameters.AddClauseParameter(Referenz2FieldID, referenz2);
			parameters.AddClauseParameter(Referenz3FieldID, referenz3);
			parameters.AddClauseParameter(Referenz4FieldID, referenz4);
			parameters.AddClauseParameter(Referenz5FieldID, referenz5);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenReferenzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// What comes back when no row matches is decided by the adapter.
			return adapter.Fetch<EKBelegePositionenReferenzItem>(parameters);
		}
		
		/// <summary>
		/// Performs the deletion of the <see cref="EKBelegePositionenReferenzItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosID"></param>
		/// <param name="referenz1"></param>
		/// <param name="referenz2"></param>
		/// <param name="referenz3"></param>
		/// <param name="referenz4"></param>
		/// <param name="referenz5"></param>
		/// <param name="mandant"></param>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int referenz1, int referenz2, int referenz3, int referenz4, int referenz5, short mandant)
		{
			// Only the key is set on this temporary item, so the delete goes by the key and sends
			// no Timestamp.
			EKBelegePositionenReferenzItem item = new EKBelegePositionenReferenzItem(belPosID, referenz1, referenz2, referenz3, referenz4, referenz5, mandant);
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

using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// ItemBase class for EKBelegePositionenSerienNrItem.
	/// </summary>
	[Serializable]
	public class EKBelegePositionenSerienNrItem : EntityItem
	{
		#region Native Properties
		/// <summary>
		/// BelPosId - int
		/// </summary>
		public const string BelPosIdFieldID = "BelPosId";

		/// <summary>
		/// PlatzID - int
		/// </summary>
		public const string PlatzIDFieldID = "PlatzID";

		/// <summary>
		/// Seriennummer - string
		/// </summary>
		public const string SeriennummerFieldID = "Seriennummer";

		/// <summary>
		/// Mandant - short
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// BelPosStID - int
		/// </summary>
		public const string BelPosStIDFieldID = "BelPosStID";

		/// <summary>
		/// KZBestandBuchen - short
		/// </summary>
		public const string KZBestandBuchenFieldID = "KZBestandBuchen";

		/// <summary>
		/// Timestamp - byte[]
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
		#endregion

		#region Constructors
		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		public EKBelegePositionenSerienNrItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		public EKBelegePositionenSerienNrItem(int belPosId, int platzID, string seriennummer, short mandant)
		{
			// The field name constant here is spelled "BelPosId" with a lower-case d, unlike
			// "BelPosID" in the other entities, and queries use it exactly as written.
			this.BelPosId = belPosId;
			this.PlatzID = platzID;
			// The serial number is part of the key, so a null or different string addresses a
			// different row.
			this.Seriennummer = seriennummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="EKBelegePositionenSerienNrItem">EKBelegePositionenSerienNrItem</see> class.<br/>
		/// This constructor is considered as the 'copy constructor'. Sets the current item by the values of the item it was passed as the parameter.
		/// </summary>
		/// <param name="source">Refers to the source item which should be copied.</param>
		public EKBelegePositionenSerienNrItem(EKBelegePositionenSerienNrItem source)
		{
			// Copies every field value from the source, the key and Timestamp included.
			this.Clone(source);
		}
		#endregion

		#region Public Properties
		/// <summary>
		/// Gets or sets BelPosId
		/// </summary>		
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
		/// Gets or sets Seriennummer
		/// </summary>		
		public string Seriennummer
		{
			get
			{
				return this.GetString(SeriennummerFieldID);
			}
			set
			{
				this[SeriennummerFieldID] = value;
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
				// Null means no value; BelPosStIDValue reports 0 for the same state.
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
		/// Gets or sets KZBestandBuchen
		/// </summary>		
		public bool KZBestandBuchen
		{
			get
			{
				// Any nonzero stored short reads as true.
				return Convert.ToBoolean(this.GetInt16(KZBestandBuchenFieldID));
			}
			set
			{
				// True is written as -1 and false as 0, the same encoding the stock posting item
				// uses.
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
		/// Gets or sets Timestamp
		/// </summary>		
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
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

		#region Overridden Properties
		/// <summary>
		/// Gets the type of the entity. Redefines the base class implementation.
		/// </summary>
		/// <value></value>
		public override Type EntityType
		{
			get
			{
				return typeof(EKBelegePositionenSerienNrItem);
			}
		}
		#endregion

		#region Fetch and Factory
		/// <summary>
		/// Creates new instance of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosId"></param>
		/// <param name="platzID"></param>
		/// <param name="seriennummer"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenSerienNrItem Create(IEntityAdapter adapter, int belPosId, int platzID, string seriennummer, short mandant)
		{
			// The item is only built in memory and tied to the adapter; nothing is written until
			// the adapter saves it.
			EKBelegePositionenSerienNrItem item = new EKBelegePositionenSerienNrItem(belPosId, platzID, seriennummer, mandant);			
			item.Adapter = adapter;
			return item;
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosId"></param>
		/// <param name="platzID"></param>
		/// <param name="seriennummer"></param>
		/// <param name="mandant"></param>
		public static EKBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, int belPosId, int platzID, string seriennummer, short mandant)
		{
			// Defaults to false, the plain read.
			return Fetch(adapter, belPosId, platzID, seriennummer, mandant, false);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosId"></param>
		/// <param name="platzID"></param>
		/// <param name="seriennummer"></param>
		/// <param name="mandant"></param>
		/// <param name="uncommittedSnapshot" mayberemoved="true"></param>
		public static EKBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, int belPosId, int platzID, string seriennummer, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();			
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(PlatzIDFieldID, platzID);
			// The serial number string goes into the clause exactly as given; how case and padding
			// are compared is left to the adapter.
			parameters.AddClauseParameter(SeriennummerFieldID, seriennummer);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Finds and loads a single instance of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="parameters"></param>
		public static EKBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{			
			// What comes back when no row matches is decided by the adapter.
			return adapter.Fetch<EKBelegePositionenSerienNrItem>(parameters);
		}
		
		/// <summary>
		/// Performs the deletion of the <see cref="EKBelegePositionenSerienNrItem" /> class.
		/// </summary>
		/// <param name="adapter"></param>
		/// <param name="belPosId"></param>
		/// <param name="platzID"></param>
		/// <param name="seriennummer"></param>
		/// <param name="mandant"></param>
		public static bool Delete(IEntityAdapter adapter, int belPosId, int platzID, string seriennummer, short mandant)
		{
			// Only the key is set on this temporary item, so the delete goes by the key and sends
			// no Timestamp.
			EKBelegePositionenSerienNrItem item = new EKBelegePositionenSerienNrItem(belPosId, platzID, seriennummer, mandant);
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

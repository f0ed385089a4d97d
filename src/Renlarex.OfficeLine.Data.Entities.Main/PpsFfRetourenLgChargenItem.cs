using System;
using System.Text;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenLgChargenItem : EntityItem
	{
		/// <summary>
		/// These names act both as indexer keys and as clause parameter names. Charge is the key
		/// part added on top of the parent's four.
		/// </summary>
		public const string BelIdFieldID = "BelId";
		public const string BelPosIdFieldID = "BelPosId";
		public const string PlatzIdFieldID = "PlatzId";
		public const string ChargeFieldID = "Charge";
		public const string MandantFieldID = "Mandant";
		public const string MengeFieldID = "Menge";
		public const string TimestampFieldID = "Timestamp";

		
		public PpsFfRetourenLgChargenItem() : base() 
		{
		}
		
		/// <summary>
		/// Sets the five key columns and leaves Menge unset. Charge is stored as given, so its
		/// exact string becomes part of the key.
		/// </summary>
		public PpsFfRetourenLgChargenItem(int belId, int belPosId, int platzId, string charge, short mandant) : this() 
		{
			this.BelId = belId;
			this.BelPosId = belPosId;
			this.PlatzId = platzId;
			this.Charge = charge;
			this.Mandant = mandant;
		}

		
		/// <summary>
		/// Chains to the parameterless constructor before Clone fills the item from source.
		/// </summary>
		public PpsFfRetourenLgChargenItem(PpsFfRetourenLgChargenItem source) : this() 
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
		public string Charge 
		{
			get
			{
				return this.GetString(ChargeFieldID);
			}
			set
			{
				this[ChargeFieldID] = value;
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
		/// The quantity is nullable. MengeValue reads the same field through the non-nullable
		/// getter, so use this property wherever an unset Menge matters.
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
		///Gets the MengeID value of this PpsFfRetourenLgChargenItem as a non-nullable decimal.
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
		/// The attributes hide this from data binding and property browsers. It is read and written
		/// as a whole byte array.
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
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenLgChargenItem); } }
		
		#endregion
		
		#region Static CRUD Methods
		/// <summary>
		/// Creates the item in memory with its adapter. This call stores nothing.
		/// </summary>
		public static PpsFfRetourenLgChargenItem Create(IEntityAdapter adapter, int belId, int belPosId, int platzId, string charge, short mandant)
		{
			return new PpsFfRetourenLgChargenItem(belId, belPosId, platzId, charge, mandant) { Adapter = adapter };
		}
		
		public static PpsFfRetourenLgChargenItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, string charge, short mandant)
		{
			return Fetch(adapter, belId, belPosId, platzId, charge, mandant, false);
		}
		
		/// <summary>
		/// All five key parts become equality clauses, for example BelId 10, BelPosId 3, PlatzId 7,
		/// the given Charge and Mandant 1. To list every Charge of one storage line, use
		/// PpsFfRetourenLgChargenSet instead.
		/// </summary>
		public static PpsFfRetourenLgChargenItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, string charge, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(BelIdFieldID, belId);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(PlatzIdFieldID, platzId);
			parameters.AddClauseParameter(ChargeFieldID, charge);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return PpsFfRetourenLgChargenItem.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenLgChargenItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenLgChargenItem>(parameters);
		}
		
		/// <summary>
		/// Hands a key-only item to TryDelete and returns only IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, int platzId, string charge, short mandant)
		{
			var item = new PpsFfRetourenLgChargenItem(belId, belPosId, platzId, charge, mandant);
			return adapter.TryDelete(item).IsSucceeded;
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
		}
		
	}
}

using System;
using System.Text;
using System.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable]
	public class PpsFfRetourenLgSerienNrItem : EntityItem
	{
		/// <summary>
		/// These names are used both as indexer keys and as clause names in Fetch. SerienNr is the
		/// key part added to the parent's four.
		/// </summary>
		public const string BelIdFieldID = "BelId";
		public const string BelPosIdFieldID = "BelPosId";
		public const string PlatzIdFieldID = "PlatzId";
		public const string SerienNrFieldID = "SerienNr";
		public const string MandantFieldID = "Mandant";
		public const string TimestampFieldID = "Timestamp";

		
		public PpsFfRetourenLgSerienNrItem() : base() 
		{
		}
		
		/// <summary>
		/// Every column apart from Timestamp is part of the key, so this constructor fills the
		/// whole row's content. SerienNr is stored as given.
		/// </summary>
		public PpsFfRetourenLgSerienNrItem(int belId, int belPosId, int platzId, string serienNr, short mandant) : this() 
		{
			this.BelId = belId;
			this.BelPosId = belPosId;
			this.PlatzId = platzId;
			this.SerienNr = serienNr;
			this.Mandant = mandant;
		}

		
		/// <summary>
		/// Chains to the parameterless constructor before Clone copies source.
		/// </summary>
		public PpsFfRetourenLgSerienNrItem(PpsFfRetourenLgSerienNrItem source) : this() 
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
		public string SerienNr 
		{
			get
			{
				return this.GetString(SerienNrFieldID);
			}
			set
			{
				this[SerienNrFieldID] = value;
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
		/// Hidden from data binding and property browsers, and read and written as a whole byte
		/// array.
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
		
		public override System.Type EntityType { get { return typeof(PpsFfRetourenLgSerienNrItem); } }
		
		#endregion
		
		#region Static CRUD Methods
		/// <summary>
		/// Builds the item with its adapter in memory only.
		/// </summary>
		public static PpsFfRetourenLgSerienNrItem Create(IEntityAdapter adapter, int belId, int belPosId, int platzId, string serienNr, short mandant)
		{
			return new PpsFfRetourenLgSerienNrItem(belId, belPosId, platzId, serienNr, mandant) { Adapter = adapter };
		}
		
		public static PpsFfRetourenLgSerienNrItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, string serienNr, short mandant)
		{
			return Fetch(adapter, belId, belPosId, platzId, serienNr, mandant, false);
		}
		
		/// <summary>
		/// For example, BelId 10, BelPosId 3, PlatzId 7, a SerienNr and Mandant 1 become five
		/// equality clauses. To list every SerienNr of one storage line, use
		/// PpsFfRetourenLgSerienNrSet instead.
		/// </summary>
		public static PpsFfRetourenLgSerienNrItem Fetch(IEntityAdapter adapter, int belId, int belPosId, int platzId, string serienNr, short mandant, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList() { UncommittedSnapshot = uncommittedSnapshot };
			parameters.AddClauseParameter(BelIdFieldID, belId);
			parameters.AddClauseParameter(BelPosIdFieldID, belPosId);
			parameters.AddClauseParameter(PlatzIdFieldID, platzId);
			parameters.AddClauseParameter(SerienNrFieldID, serienNr);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return PpsFfRetourenLgSerienNrItem.Fetch(adapter, parameters);
		}
		
		public static PpsFfRetourenLgSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<PpsFfRetourenLgSerienNrItem>(parameters);
		}
		
		/// <summary>
		/// Deletes through a key-only item and returns the IsSucceeded flag from TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belId, int belPosId, int platzId, string serienNr, short mandant)
		{
			var item = new PpsFfRetourenLgSerienNrItem(belId, belPosId, platzId, serienNr, mandant);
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

/*
 * Holds one row keyed by BelPosID, BelPosStID, PlatzID and Mandant, keeping every column in the
 * base EntityItem under the string names declared below instead of in fields of its own. Getters
 * read through typed base accessors and setters write through the item indexer. The static Create,
 * Fetch and Delete members turn the four key values into a new item or a QueryParameterList and
 * leave all loading and deleting to an IEntityAdapter.
 */
using System;
using System.Data;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenLagerItem : EntityItem
	{

		#region Constructors and Copy

		public VKBelegePositionenLagerItem()
			: base()
		{

		}

		/// <summary>
		/// Fills only the four key columns and leaves every other column as the base class leaves
		/// it; Create and Delete both build their items with this constructor.
		/// </summary>
		public VKBelegePositionenLagerItem(int belPosID, int belPosStID, int platzID, short mandant)
		{
			this.BelPosID = belPosID;
			this.BelPosStID = belPosStID;
			this.PlatzID = platzID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Takes its values from source through Clone, and no key column is reset afterwards here.
		/// </summary>
		public VKBelegePositionenLagerItem(VKBelegePositionenLagerItem source)
			: base()
		{
			this.Clone(source);
		}
		#endregion

		#region Fields and Properties

		/// <summary>
		/// These names are used by the indexer, by the Fetch clause parameters and by the set's
		/// FindItem predicate, so changing one changes the column that all three address.
		/// </summary>
		public const string BelPosIDFieldID = "BelPosID";

		public const string BelPosStIDFieldID = "BelPosStID";

		public const string PlatzIDFieldID = "PlatzID";

		public const string MandantFieldID = "Mandant";

		public const string LagerbuchungIDFieldID = "LagerbuchungID";

		public const string MengeBasisFieldID = "MengeBasis";

		public const string MengeFieldID = "Menge";

		public const string KZBestandBuchenFieldID = "KZBestandBuchen";

		public const string MengeLPGebuchtFieldID = "MengeLPGebucht";

		public const string TimestampFieldID = "Timestamp";

		public int BelPosID
		{
			get
			{
				return base.GetInt32(BelPosIDFieldID);
			}
			set
			{
				this[BelPosIDFieldID] = value;
			}
		}

		public int BelPosStID
		{
			get
			{
				return base.GetInt32(BelPosStIDFieldID);
			}
			set
			{
				this[BelPosStIDFieldID] = value;
			}
		}

		public int PlatzID
		{
			get
			{
				return base.GetInt32(PlatzIDFieldID);
			}
			set
			{
				this[PlatzIDFieldID] = value;
			}
		}

		public short Mandant
		{
			get
			{
				return base.GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		public int? LagerbuchungID
		{
			get
			{
				return base.GetNullableInt32(LagerbuchungIDFieldID);
			}
			set
			{
				this[LagerbuchungIDFieldID] = value;
			}
		}

		/// <summary>
		/// Reads the same column as LagerbuchungID through the non-nullable GetInt32 and has no
		/// setter; the two attributes keep it out of data binding and property grids.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public int LagerbuchungIDValue
		{
			get
			{
				return base.GetInt32(LagerbuchungIDFieldID);
			}
		}

		public decimal? MengeBasis
		{
			get
			{
				return base.GetNullableDecimal(MengeBasisFieldID);
			}
			set
			{
				this[MengeBasisFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeBasisValue
		{
			get
			{
				return base.GetDecimal(MengeBasisFieldID);
			}
		}

		public decimal? Menge
		{
			get
			{
				return base.GetNullableDecimal(MengeFieldID);
			}
			set
			{
				this[MengeFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeValue
		{
			get
			{
				return base.GetDecimal(MengeFieldID);
			}
		}

		/// <summary>
		/// Stored as a short, not a bool: the setter writes -1 for true and 0 for false, and
		/// Convert.ToBoolean reads any nonzero value as true. For example, a stored 1 reads as
		/// true, and setting true then stores -1.
		/// </summary>
		public bool KZBestandBuchen
		{
			get
			{
				return Convert.ToBoolean(base.GetInt16(KZBestandBuchenFieldID));
			}
			set
			{
				this[KZBestandBuchenFieldID] = value == true ? (short)-1 : (short)0;
			}
		}

		public decimal? MengeLPGebucht
		{
			get
			{
				return base.GetNullableDecimal(MengeLPGebuchtFieldID);
			}
			set
			{
				this[MengeLPGebuchtFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public decimal MengeLPGebuchtValue
		{
			get
			{
				return base.GetDecimal(MengeLPGebuchtFieldID);
			}
		}

		[HiddenForDataBinding()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				return base.GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		#endregion

		#region Overridden Properties

		public override Type EntityType
		{
			get
			{
				return typeof(VKBelegePositionenLagerItem);
			}
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Builds the item from its key and attaches the adapter; nothing is read or written at
		/// this point.
		/// </summary>
		public static VKBelegePositionenLagerItem Create(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, short mandant)
		{
			return new VKBelegePositionenLagerItem(belPosID, belPosStID, platzID, mandant)
			{
				Adapter = adapter
			};
		}

		public static VKBelegePositionenLagerItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, short mandant)
		{
			return Fetch(adapter, belPosID, belPosStID, platzID, mandant, false);
		}

		/// <summary>
		/// Adds one equality clause per key column and then delegates to the QueryParameterList
		/// overload; the shorter overload above passes false for uncommittedSnapshot.
		/// </summary>
		public static VKBelegePositionenLagerItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(BelPosIDFieldID, belPosID);
			queryParams.AddClauseParameter(BelPosStIDFieldID, belPosStID);
			queryParams.AddClauseParameter(PlatzIDFieldID, platzID);
			queryParams.AddClauseParameter(MandantFieldID, mandant);
			return VKBelegePositionenLagerItem.Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenLagerItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenLagerItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item with no Timestamp and returns only IsSucceeded from TryDelete.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, short mandant)
		{
			VKBelegePositionenLagerItem item = new VKBelegePositionenLagerItem(belPosID, belPosStID, platzID, mandant);
			return adapter.TryDelete(item).IsSucceeded;
		}

		#endregion

		#region Overridden Methods

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
	}
}

/*
 * Holds one row keyed by BelPosID, BelPosStID, PlatzID, Seriennummer and Mandant. Every column is
 * stored in the base EntityItem under the names below and is read and written through typed base
 * accessors and the indexer. Besides the keys it carries only a stock flag and a timestamp.
 * Create, Fetch and Delete pass the five key values to an IEntityAdapter, either as a new item or
 * as query clauses.
 */
using System;
using System.Data;
using System.ComponentModel;

using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class VKBelegePositionenSerienNrItem : EntityItem
	{

		#region Constructors and Copy

		public VKBelegePositionenSerienNrItem()
			: base()
		{

		}

		/// <summary>
		/// Sets the five key columns only; Create and Delete build their items with it.
		/// </summary>
		public VKBelegePositionenSerienNrItem(int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
		{
			this.BelPosID = belPosID;
			this.BelPosStID = belPosStID;
			this.PlatzID = platzID;
			this.Seriennummer = seriennummer;
			this.Mandant = mandant;
		}

		public VKBelegePositionenSerienNrItem(VKBelegePositionenSerienNrItem source)
			: base()
		{
			this.Clone(source);
		}
		#endregion

		#region Fields and Properties

		public const string BelPosIDFieldID = "BelPosID";

		public const string BelPosStIDFieldID = "BelPosStID";

		public const string PlatzIDFieldID = "PlatzID";

		public const string SeriennummerFieldID = "Seriennummer";

		public const string MandantFieldID = "Mandant";

		public const string KZBestandBuchenFieldID = "KZBestandBuchen";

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

		/// <summary>
		/// A string key read with GetString rather than GetNullableString, unlike the string
		/// columns of the Lieferinfo item.
		/// </summary>
		public string Seriennummer
		{
			get
			{
				return base.GetString(SeriennummerFieldID);
			}
			set
			{
				this[SeriennummerFieldID] = value;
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

		/// <summary>
		/// Stored as a short: true is written as -1 and false as 0, and any nonzero stored value
		/// reads as true. For example, a stored 1 reads as true, and setting true then stores -1.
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
				return typeof(VKBelegePositionenSerienNrItem);
			}
		}

		#endregion

		#region Static Methods

		/// <summary>
		/// Only builds the item and attaches the adapter; no data access happens here.
		/// </summary>
		public static VKBelegePositionenSerienNrItem Create(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
		{
			return new VKBelegePositionenSerienNrItem(belPosID, belPosStID, platzID, seriennummer, mandant)
			{
				Adapter = adapter
			};
		}

		public static VKBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
		{
			return Fetch(adapter, belPosID, belPosStID, platzID, seriennummer, mandant, false);
		}

		/// <summary>
		/// Adds one equality clause per key column, with Seriennummer passed as a string, and then
		/// delegates to the QueryParameterList overload; the shorter overload passes false for
		/// uncommittedSnapshot.
		/// </summary>
		public static VKBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList queryParams = new QueryParameterList();
			queryParams.UncommittedSnapshot = uncommittedSnapshot;
			queryParams.AddClauseParameter(BelPosIDFieldID, belPosID);
			queryParams.AddClauseParameter(BelPosStIDFieldID, belPosStID);
			queryParams.AddClauseParameter(PlatzIDFieldID, platzID);
			queryParams.AddClauseParameter(SeriennummerFieldID, seriennummer);
			queryParams.AddClauseParameter(MandantFieldID, mandant);
			return VKBelegePositionenSerienNrItem.Fetch(adapter, queryParams);
		}

		public static VKBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VKBelegePositionenSerienNrItem>(parameters);
		}

		/// <summary>
		/// Sends a key-only item to TryDelete and returns only IsSucceeded.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int belPosID, int belPosStID, int platzID, string seriennummer, short mandant)
		{
			VKBelegePositionenSerienNrItem item = new VKBelegePositionenSerienNrItem(belPosID, belPosStID, platzID, seriennummer, mandant);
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

/*
 * Represents one row keyed by ZaehllisteID, Position, Mandant and Seriennummer, with fields read
 * and written by name through the EntityItem base, as in IVBelegePositionenItem. The position item
 * loads these rows as a contained set and copies its three key fields into them. This item has no
 * contained sets of its own, so its UpdateConstrainedData does nothing. Its Create, Fetch and
 * Delete helpers mirror the parent's but take the key in this class's own four-part order.
 */
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	[Serializable()]
	public class IVBelegePositionenSerienNrItem : EntityItem
	{

		/// <summary>
		/// Names shared with IVBelegePositionenItem must keep the same values, because the parent
		/// fetches these rows using its own field names.
		/// </summary>
		public const string ZaehllisteIDFieldID = "ZaehllisteID";
		public const string PositionFieldID = "Position";
		public const string MandantFieldID = "Mandant";
		public const string SeriennummerFieldID = "Seriennummer";
		public const string BestandsIDFieldID = "BestandsID";
		public const string IVBestandsIDFieldID = "IVBestandsID";
		public const string GezaehltFieldID = "Gezaehlt";
		public const string LagerbestandFieldID = "Lagerbestand";
		public const string TimestampFieldID = "Timestamp";
		public IVBelegePositionenSerienNrItem()
		{
		}

		/// <summary>
		/// The key order here is ZaehllisteID, Position, Mandant, Seriennummer, not the parent's
		/// Mandant-first order. ZaehllisteID and Position are both Int32, so swapping them still
		/// compiles but addresses a different row.
		/// </summary>
		public IVBelegePositionenSerienNrItem(System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String seriennummer)
		{
			ZaehllisteID = zaehllisteID;
			Position = position;
			Mandant = mandant;
			Seriennummer = seriennummer;
		}

		public IVBelegePositionenSerienNrItem(IVBelegePositionenSerienNrItem source)
		{
			Clone(source);
		}

		public System.Int32 ZaehllisteID
		{
			get
			{
				return GetInt32(ZaehllisteIDFieldID);
			}
			set
			{
				this[ZaehllisteIDFieldID] = value;
			}
		}

		public System.Int32 Position
		{
			get
			{
				return GetInt32(PositionFieldID);
			}
			set
			{
				this[PositionFieldID] = value;
			}
		}

		public System.Int16 Mandant
		{
			get
			{
				return GetInt16(MandantFieldID);
			}
			set
			{
				this[MandantFieldID] = value;
			}
		}

		/// <summary>
		/// Part of the key, so it is read through GetString and has no nullable form or Value
		/// companion.
		/// </summary>
		public System.String Seriennummer
		{
			get
			{
				return GetString(SeriennummerFieldID);
			}
			set
			{
				this[SeriennummerFieldID] = value;
			}
		}

		/// <summary>
		/// Both stock ID fields are plain Int32 values with no nullable form.
		/// </summary>
		public System.Int32 BestandsID
		{
			get
			{
				return GetInt32(BestandsIDFieldID);
			}
			set
			{
				this[BestandsIDFieldID] = value;
			}
		}

		public System.Int32 IVBestandsID
		{
			get
			{
				return GetInt32(IVBestandsIDFieldID);
			}
			set
			{
				this[IVBestandsIDFieldID] = value;
			}
		}

		/// <summary>
		/// Nullable decimal paired with GezaehltValue, which reads the same field through
		/// GetDecimal. Lagerbestand below follows the same pattern.
		/// </summary>
		public System.Nullable<System.Decimal> Gezaehlt
		{
			get
			{
				return GetNullableDecimal(GezaehltFieldID);
			}
			set
			{
				this[GezaehltFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal GezaehltValue
		{
			get
			{
				return GetDecimal(GezaehltFieldID);
			}
		}

		public System.Nullable<System.Decimal> Lagerbestand
		{
			get
			{
				return GetNullableDecimal(LagerbestandFieldID);
			}
			set
			{
				this[LagerbestandFieldID] = value;
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Decimal LagerbestandValue
		{
			get
			{
				return GetDecimal(LagerbestandFieldID);
			}
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get
			{
				return GetBytes(TimestampFieldID);
			}
			set
			{
				this[TimestampFieldID] = value;
			}
		}

		public override System.Type EntityType
		{
			get
			{
				return typeof(IVBelegePositionenSerienNrItem);
			}
		}

		#region CRUD

		/// <summary>
		/// Builds an item with the four key fields set and attaches the adapter, without reading or
		/// writing anything.
		/// </summary>
		public static IVBelegePositionenSerienNrItem Create(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String seriennummer)
		{
			IVBelegePositionenSerienNrItem item = new IVBelegePositionenSerienNrItem(zaehllisteID, position, mandant, seriennummer);
			item.Adapter = adapter;
			return item;
		}

		public static IVBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String seriennummer)
		{
			return Fetch(adapter, zaehllisteID, position, mandant, seriennummer, false);
		}

		/// <summary>
		/// Adds one equality clause per key field, in the constructor's order, and forwards to the
		/// parameter-list overload.
		/// </summary>
		public static IVBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String seriennummer, bool uncommittedSnapshot)
		{
			QueryParameterList queryParameters = new QueryParameterList();
			queryParameters.UncommittedSnapshot = uncommittedSnapshot;
			queryParameters.AddClauseParameter(IVBelegePositionenSerienNrItem.ZaehllisteIDFieldID, zaehllisteID);
			queryParameters.AddClauseParameter(IVBelegePositionenSerienNrItem.PositionFieldID, position);
			queryParameters.AddClauseParameter(IVBelegePositionenSerienNrItem.MandantFieldID, mandant);
			queryParameters.AddClauseParameter(IVBelegePositionenSerienNrItem.SeriennummerFieldID, seriennummer);
			return Fetch(adapter, queryParameters);
		}

		public static IVBelegePositionenSerienNrItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<IVBelegePositionenSerienNrItem>(parameters);
		}

		/// <summary>
		/// Deletes by key without loading the row first and returns only the IsSucceeded flag of
		/// the TryDelete result.
		/// </summary>
		public static System.Boolean Delete(IEntityAdapter adapter, System.Int32 zaehllisteID, System.Int32 position, System.Int16 mandant, System.String seriennummer)
		{
			IVBelegePositionenSerienNrItem item = new IVBelegePositionenSerienNrItem(zaehllisteID, position, mandant, seriennummer);
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Left empty because this item holds no child sets whose keys would need to follow it.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
}

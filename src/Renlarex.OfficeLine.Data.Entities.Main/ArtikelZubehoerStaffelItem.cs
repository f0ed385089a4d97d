/*
 * Represents one tier row of an accessory, keyed by ZubehoerID, Mandant, Staffelart and the
 * decimal UrsprungMengePreis. ZubehoerMenge is the only data field apart from Timestamp, and it is
 * nullable. ArtikelZubehoerItem fills in ZubehoerID and Mandant through its UpdateConstrainedData,
 * so a tier row follows its parent's key. Create, Fetch and Delete use the same adapter pattern as
 * the other items, always with the full four-part key.
 */
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary />
	[Serializable()]
	public class ArtikelZubehoerStaffelItem : EntityItem
	{
		/// <summary />
		public const string ZubehoerIDFieldID = "ZubehoerID";
		/// <summary />
		public const string MandantFieldID = "Mandant";
		/// <summary />
		public const string StaffelartFieldID = "Staffelart";
		/// <summary />
		public const string UrsprungMengePreisFieldID = "UrsprungMengePreis";
		/// <summary />
		public const string ZubehoerMengeFieldID = "ZubehoerMenge";
		/// <summary />
		public const string TimestampFieldID = "Timestamp";

		#region Construction
		/// <summary />
		public ArtikelZubehoerStaffelItem() : base() { }

		/// <summary />
		public ArtikelZubehoerStaffelItem(System.Int32 zubehoerID, System.Int16 mandant, System.Int16 staffelart, System.Decimal ursprungMengePreis) : this()
		{
			// All four key fields are set, including the decimal UrsprungMengePreis. That value is
			// part of the identity, so changing it addresses a different row.
			this.ZubehoerID = zubehoerID;
			this.Mandant = mandant;
			this.Staffelart = staffelart;
			this.UrsprungMengePreis = ursprungMengePreis;
		}

		/// <summary />
		public ArtikelZubehoerStaffelItem(ArtikelZubehoerStaffelItem source) : this() { base.Clone(source); }

		#endregion
		#region Custom Property Access
		/// <summary />
		public System.Int32 ZubehoerID
		{
			get { return this.GetInt32(ZubehoerIDFieldID); }
			set { this[ZubehoerIDFieldID] = value; }
		}

		/// <summary />
		public System.Int16 Mandant
		{
			get { return this.GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary />
		public System.Int16 Staffelart
		{
			get { return this.GetInt16(StaffelartFieldID); }
			set { this[StaffelartFieldID] = value; }
		}

		/// <summary />
		public System.Decimal UrsprungMengePreis
		{
			get { return this.GetDecimal(UrsprungMengePreisFieldID); }
			set { this[UrsprungMengePreisFieldID] = value; }
		}

		/// <summary />
		public System.Nullable<System.Decimal> ZubehoerMenge
		{
			// ZubehoerMenge may be null. The read-only ZubehoerMengeValue below reads the same
			// field through GetDecimal instead.
			get { return this.GetNullableDecimal(ZubehoerMengeFieldID); }
			set { this[ZubehoerMengeFieldID] = value; }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Decimal ZubehoerMengeValue
		{
			get { return this.GetDecimal(ZubehoerMengeFieldID); }
		}

		/// <summary />
		[HiddenForDataBinding, System.ComponentModel.Browsable(false)]
		public System.Byte[] Timestamp
		{
			get { return this.GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion
		#region Public Methods
		/// <summary />
		public override System.Type EntityType { get { return typeof(ArtikelZubehoerStaffelItem); } }

		#endregion
		#region Static Methods and Properties

		/// <summary />
		public static ArtikelZubehoerStaffelItem Create(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant, System.Int16 staffelart, System.Decimal ursprungMengePreis)
		{
			// Builds the keyed item and attaches the adapter; nothing is read or written yet.
			ArtikelZubehoerStaffelItem e = new ArtikelZubehoerStaffelItem(zubehoerID, mandant, staffelart, ursprungMengePreis);
			e.Adapter = adapter;
			return e;
		}

		/// <summary />
		public static ArtikelZubehoerStaffelItem Fetch(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant, System.Int16 staffelart, System.Decimal ursprungMengePreis)
		{
			return ArtikelZubehoerStaffelItem.Fetch(adapter, zubehoerID, mandant, staffelart, ursprungMengePreis, false);
		}

		/// <summary />
		public static ArtikelZubehoerStaffelItem Fetch(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant, System.Int16 staffelart, System.Decimal ursprungMengePreis, bool uncommittedSnapshot)
		{
			// Each of the four key parts becomes a clause parameter. Leaving any of them out would
			// widen the match beyond a single key.
			QueryParameterList p = new QueryParameterList();
			p.UncommittedSnapshot = uncommittedSnapshot;
			p.AddClauseParameter(ZubehoerIDFieldID, zubehoerID);
			p.AddClauseParameter(MandantFieldID, mandant);
			p.AddClauseParameter(StaffelartFieldID, staffelart);
			p.AddClauseParameter(UrsprungMengePreisFieldID, ursprungMengePreis);
			return ArtikelZubehoerStaffelItem.Fetch(adapter, p);
		}

		/// <summary />
		public static ArtikelZubehoerStaffelItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<ArtikelZubehoerStaffelItem>(parameters);
		}

		/// <summary />
		public static bool Delete(IEntityAdapter adapter, System.Int32 zubehoerID, System.Int16 mandant, System.Int16 staffelart, System.Decimal ursprungMengePreis)
		{
			// The delete works from key values alone: a new item is built and passed to TryDelete,
			// and its IsSucceeded flag is returned.
			ArtikelZubehoerStaffelItem entity = new ArtikelZubehoerStaffelItem(zubehoerID, mandant, staffelart, ursprungMengePreis);
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion

		/// <summary>Is called to update child entiteis which relate only to a subset of fields</summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity) { }
	}
}

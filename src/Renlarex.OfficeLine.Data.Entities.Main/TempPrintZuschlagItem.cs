/*
 * Maps one row of a print table with a four-part key onto the EntityItem property bag, using the
 * same pattern as the other print entities. It has the same key, the same adapter-based Create,
 * Fetch and Delete methods and the same nullable/Value property pairs. Unlike them, it stores one
 * flag as a signed 16-bit number, which the IstSkontierfaehigDruck property converts to and from a
 * Boolean.
 */
#pragma warning disable 1591

using System;
using System.ComponentModel;
using Renlarex.Core;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Definition of the ZUSCHLAG table entity.
	/// </summary>
	[Serializable]
	public class TempPrintZuschlagItem : EntityItem
	{
		#region Public Field ID constants

		/// <summary>
		/// These strings key the stored values, the typed getters and the query clause parameters.
		/// The first four make up the key that every factory and delete method takes.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string ZuschlagsartFieldID = "Zuschlagsart";
		public const string ZuschlagFieldID = "Zuschlag";
		public const string VorIDFieldID = "VorID";
		public const string SteuercodeFieldID = "Steuercode";
		public const string ZuschlagEuroFieldID = "ZuschlagEuro";
		public const string ZuschlagTextFieldID = "ZuschlagText";
		public const string IstSkontierfaehigDruckFieldID = "IstSkontierfaehigDruck";
		public const string TimestampFieldID = "Timestamp";

		#endregion

		#region Constructors

		public TempPrintZuschlagItem() : base()
		{ }

		/// <summary>
		/// Sets only the key fields and attaches no Adapter. Create and Delete both build their
		/// instance through this constructor.
		/// </summary>
		public TempPrintZuschlagItem(Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum) : this()
		{
			ConnID = connID;
			ID = iD;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		public TempPrintZuschlagItem(TempPrintZuschlagItem source) : this()
		{
			Clone(source);
		}

		#endregion

		#region EntityItem implementation

		public Int32 ConnID { get { return GetInt32(ConnIDFieldID); } set { this[ConnIDFieldID] = value; } }
		public Int16 ID { get { return GetInt16(IDFieldID); } set { this[IDFieldID] = value; } }
		public Int32 InfodruckId { get { return GetInt32(InfodruckIdFieldID); } set { this[InfodruckIdFieldID] = value; } }
		public DateTime InfodruckDatum { get { return GetDateTime(InfodruckDatumFieldID); } set { this[InfodruckDatumFieldID] = value; } }
		public String Zuschlagsart { get { return GetNullableString(ZuschlagsartFieldID); } set { this[ZuschlagsartFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ZuschlagsartValue { get { return GetString(ZuschlagsartFieldID); } }
		public Decimal? Zuschlag { get { return GetNullableDecimal(ZuschlagFieldID); } set { this[ZuschlagFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZuschlagValue { get { return GetDecimal(ZuschlagFieldID); } }
		public String VorID { get { return GetNullableString(VorIDFieldID); } set { this[VorIDFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String VorIDValue { get { return GetString(VorIDFieldID); } }
		public Int16? Steuercode { get { return GetNullableInt16(SteuercodeFieldID); } set { this[SteuercodeFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 SteuercodeValue { get { return GetInt16(SteuercodeFieldID); } }
		public Decimal? ZuschlagEuro { get { return GetNullableDecimal(ZuschlagEuroFieldID); } set { this[ZuschlagEuroFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Decimal ZuschlagEuroValue { get { return GetDecimal(ZuschlagEuroFieldID); } }
		public String ZuschlagText { get { return GetNullableString(ZuschlagTextFieldID); } set { this[ZuschlagTextFieldID] = value; } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public String ZuschlagTextValue { get { return GetString(ZuschlagTextFieldID); } }
		/// <summary>
		/// The column holds an Int16. Setting true stores -1 and setting false stores 0, while
		/// reading passes the Int16 to Convert.ToBoolean, which returns true for any non-zero
		/// value. So a stored 1 reads back as true, but setting true again rewrites it as -1. There
		/// is no nullable form, and the getter reads through GetInt16.
		/// </summary>
		public Boolean IstSkontierfaehigDruck { get { return Convert.ToBoolean(GetInt16(IstSkontierfaehigDruckFieldID)); } set { if (value) { this[IstSkontierfaehigDruckFieldID] = (Int16)(-1); } else { this[IstSkontierfaehigDruckFieldID] = (Int16)(0); } } }
		[HiddenForDataBinding]
		[Browsable(false)]
		public Byte[] Timestamp { get { return GetBytes(TimestampFieldID); } set { this[TimestampFieldID] = value; } }

		public override Type EntityType { get { return typeof(TempPrintZuschlagItem); } }

		#endregion

		#region Public Factory Methods

		/// <summary>
		/// Attaches the adapter to an instance that has only its key set, without touching storage.
		/// </summary>
		public static TempPrintZuschlagItem Create(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			var instance = new TempPrintZuschlagItem(connID, iD, infodruckId, infodruckDatum);
			instance.Adapter = adapter;
			return instance;
		}

		public static TempPrintZuschlagItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Sets the snapshot flag first, then adds one clause per key field under its field ID,
		/// then calls the general overload, which hands the list to IEntityAdapter.Fetch.
		/// </summary>
		public static TempPrintZuschlagItem Fetch(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			var parameters = new QueryParameterList
			{
				UncommittedSnapshot = uncommittedSnapshot
			};
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);
			return Fetch(adapter, parameters);
		}

		public static TempPrintZuschlagItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintZuschlagItem>(parameters);
		}

		#endregion

		#region Public Delete by keys

		/// <summary>
		/// Deletes by key alone: the throwaway instance goes straight to TryDelete and only
		/// IsSucceeded is returned, so the caller learns nothing about why a delete did not
		/// succeed.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, Int32 connID, Int16 iD, Int32 infodruckId, DateTime infodruckDatum)
		{
			var instance = new TempPrintZuschlagItem(connID, iD, infodruckId, infodruckDatum);
			return adapter.TryDelete(instance).IsSucceeded;
		}

		#endregion

		#region Private and protected methods

		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion
	}
} // Renlarex.OfficeLine.Data.Entities.Main

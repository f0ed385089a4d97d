/*
 * Maps one row of a print position table to an item object keyed by four values: ConnID, ID,
 * InfodruckId and InfodruckDatum. Columns take three shapes. Key columns have plain typed
 * properties. Optional columns have a nullable property plus a read-only, hidden ...Value twin on
 * the same FieldID. Three flag columns are stored as Int16 but exposed as bool. Static Create,
 * Fetch and Delete take the four key values in one order and pass them to an IEntityAdapter.
 */
using System;
using System.Security.Principal;
using Renlarex.Core.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{ 
	[Serializable]
	public class TempPrintPositionAnzahlungItem : EntityItem
	{
		/// <summary>
		/// Column names used as keys by the getters and the indexer. The first four are also the
		/// clause parameter names in the keyed Fetch, so renaming them changes what a query filters
		/// on.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";
		public const string IDFieldID = "ID";
		public const string InfodruckIdFieldID = "InfodruckId";
		public const string InfodruckDatumFieldID = "InfodruckDatum";
		public const string BelPosIDFieldID = "BelPosID";
		public const string VorPosIDFieldID = "VorPosID";
		public const string PositionFieldID = "Position";
		public const string ArtikelnummerFieldID = "Artikelnummer";
		public const string AuspraegungIdFieldID = "AuspraegungId";
		public const string Bezeichnung1FieldID = "Bezeichnung1";
		public const string Bezeichnung2FieldID = "Bezeichnung2";
		public const string LieferwocheFieldID = "Lieferwoche";
		public const string TerminFieldID = "Termin";
		public const string EinzelpreisFieldID = "Einzelpreis";
		public const string SteuercodeFieldID = "Steuercode";
		public const string LangtextFieldID = "Langtext";
		public const string LangtextRTFFieldID = "LangtextRTF";
		public const string LangtextIstRichtextFieldID = "LangtextIstRichtext";
		public const string DimensionstextFieldID = "Dimensionstext";
		public const string DimensionstextRTFFieldID = "DimensionstextRTF";
		public const string DimensionstextIstRichtextFieldID = "DimensionstextIstRichtext";
		public const string EinzelpreisEuroFieldID = "EinzelpreisEuro";
		public const string WkzEuroFieldID = "WkzEuro";
		public const string IstSkontierfaehigDruckFieldID = "IstSkontierfaehigDruck";
		public const string TimestampFieldID = "Timestamp";
	
		#region Constructors

		public TempPrintPositionAnzahlungItem()
		{
		}


		/// <summary>
		/// Sets only the four key fields. BelPosID, VorPosID, the text and price columns, the flags
		/// and Timestamp all remain unset.
		/// </summary>
		public TempPrintPositionAnzahlungItem(int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
		{
			ConnID = connID;
			ID = iD;
			InfodruckId = infodruckId;
			InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Fills the new item from source through the base Clone method instead of assigning each
		/// of the many columns here.
		/// </summary>
		public TempPrintPositionAnzahlungItem(TempPrintPositionAnzahlungItem source)
		{
			base.Clone(source);
		}

		#endregion

		#region Entity Properties

		public int ConnID
		{
			get { return GetInt32(TempPrintPositionAnzahlungItem.ConnIDFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.ConnIDFieldID] = value; }
		}

		public Int16 ID
		{
			get { return GetInt16(TempPrintPositionAnzahlungItem.IDFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.IDFieldID] = value; }
		}

		public int InfodruckId
		{
			get { return GetInt32(TempPrintPositionAnzahlungItem.InfodruckIdFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.InfodruckIdFieldID] = value; }
		}

		public DateTime InfodruckDatum
		{
			get { return GetDateTime(TempPrintPositionAnzahlungItem.InfodruckDatumFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// BelPosID and VorPosID are nullable and not part of the key, so an item can be created,
		/// fetched and deleted without them. BelPosIDValue reads the same column as a plain int.
		/// </summary>
		public int? BelPosID
		{
			get { return GetNullableInt32(TempPrintPositionAnzahlungItem.BelPosIDFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.BelPosIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public int BelPosIDValue
		{
			get { return GetInt32(TempPrintPositionAnzahlungItem.BelPosIDFieldID); }
		}

		public int? VorPosID
		{
			get { return GetNullableInt32(TempPrintPositionAnzahlungItem.VorPosIDFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.VorPosIDFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public int VorPosIDValue
		{
			get { return GetInt32(TempPrintPositionAnzahlungItem.VorPosIDFieldID); }
		}

		/// <summary>
		/// Position is a text column, not a number. Like the other strings, it pairs a
		/// GetNullableString property that has a setter with a read-only GetString twin.
		/// </summary>
		public string Position
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.PositionFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.PositionFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string PositionValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.PositionFieldID); }
		}

		public string Artikelnummer
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.ArtikelnummerFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.ArtikelnummerFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string ArtikelnummerValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.ArtikelnummerFieldID); }
		}

		public int? AuspraegungId
		{
			get { return GetNullableInt32(TempPrintPositionAnzahlungItem.AuspraegungIdFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.AuspraegungIdFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public int AuspraegungIdValue
		{
			get { return GetInt32(TempPrintPositionAnzahlungItem.AuspraegungIdFieldID); }
		}

		public string Bezeichnung1
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.Bezeichnung1FieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.Bezeichnung1FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string Bezeichnung1Value
		{
			get { return GetString(TempPrintPositionAnzahlungItem.Bezeichnung1FieldID); }
		}

		public string Bezeichnung2
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.Bezeichnung2FieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.Bezeichnung2FieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string Bezeichnung2Value
		{
			get { return GetString(TempPrintPositionAnzahlungItem.Bezeichnung2FieldID); }
		}

		public string Lieferwoche
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.LieferwocheFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.LieferwocheFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string LieferwocheValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.LieferwocheFieldID); }
		}

		public string Termin
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.TerminFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.TerminFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string TerminValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.TerminFieldID); }
		}

		/// <summary>
		/// Einzelpreis and EinzelpreisValue read one column. The first returns Decimal? and can be
		/// set; the second returns Decimal, has no setter and is hidden from binding.
		/// </summary>
		public Decimal? Einzelpreis
		{
			get { return GetNullableDecimal(TempPrintPositionAnzahlungItem.EinzelpreisFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.EinzelpreisFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Decimal EinzelpreisValue
		{
			get { return GetDecimal(TempPrintPositionAnzahlungItem.EinzelpreisFieldID); }
		}

		/// <summary>
		/// SteuercodeValue reads this column as a plain Int16, the type that
		/// TempPrintPJRechnungenSteuerSet.FindItem takes for its steuercode argument.
		/// </summary>
		public Int16? Steuercode
		{
			get { return GetNullableInt16(TempPrintPositionAnzahlungItem.SteuercodeFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.SteuercodeFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Int16 SteuercodeValue
		{
			get { return GetInt16(TempPrintPositionAnzahlungItem.SteuercodeFieldID); }
		}

		/// <summary>
		/// Langtext, LangtextRTF and LangtextIstRichtext are three independent columns. Setting one
		/// of them leaves the other two unchanged.
		/// </summary>
		public string Langtext
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.LangtextFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.LangtextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string LangtextValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.LangtextFieldID); }
		}

		public string LangtextRTF
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.LangtextRTFFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.LangtextRTFFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string LangtextRTFValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.LangtextRTFFieldID); }
		}

		/// <summary>
		/// Stored as Int16: the setter writes -1 for true and 0 for false. The getter uses
		/// Convert.ToBoolean, which turns any nonzero value into true. For example, a stored 1 or
		/// -1 reads true, and only 0 reads false.
		/// </summary>
		public bool LangtextIstRichtext
		{
			get { return Convert.ToBoolean(GetInt16(TempPrintPositionAnzahlungItem.LangtextIstRichtextFieldID)); }
			set	
			{
				if(value)
				{
					this[TempPrintPositionAnzahlungItem.LangtextIstRichtextFieldID] = (Int16)(-1);
				}
				else
				{
					this[TempPrintPositionAnzahlungItem.LangtextIstRichtextFieldID] = (Int16)(0);
				}
			}
		}

		public string Dimensionstext
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.DimensionstextFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.DimensionstextFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string DimensionstextValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.DimensionstextFieldID); }
		}

		/// <summary>
		/// Same pairing as Langtext: DimensionstextRTF can be set, and DimensionstextRTFValue is a
		/// read-only GetString view of the same column.
		/// </summary>
		public string DimensionstextRTF
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.DimensionstextRTFFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.DimensionstextRTFFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string DimensionstextRTFValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.DimensionstextRTFFieldID); }
		}

		/// <summary>
		/// Uses the same Int16 flag encoding as LangtextIstRichtext. Writing true stores -1 and
		/// writing false stores 0, so any nonzero value written elsewhere still reads true here.
		/// </summary>
		public bool DimensionstextIstRichtext
		{
			get { return Convert.ToBoolean(GetInt16(TempPrintPositionAnzahlungItem.DimensionstextIstRichtextFieldID)); }
			set	
			{
				if(value)
				{
					this[TempPrintPositionAnzahlungItem.DimensionstextIstRichtextFieldID] = (Int16)(-1);
				}
				else
				{
					this[TempPrintPositionAnzahlungItem.DimensionstextIstRichtextFieldID] = (Int16)(0);
				}
			}
		}

		/// <summary>
		/// EinzelpreisEuro and WkzEuro are separate columns from Einzelpreis. No property in this
		/// class computes one from another, so each must be set on its own.
		/// </summary>
		public Decimal? EinzelpreisEuro
		{
			get { return GetNullableDecimal(TempPrintPositionAnzahlungItem.EinzelpreisEuroFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.EinzelpreisEuroFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public Decimal EinzelpreisEuroValue
		{
			get { return GetDecimal(TempPrintPositionAnzahlungItem.EinzelpreisEuroFieldID); }
		}

		public string WkzEuro
		{
			get { return GetNullableString(TempPrintPositionAnzahlungItem.WkzEuroFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.WkzEuroFieldID] = value; }
		}

		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public string WkzEuroValue
		{
			get { return GetString(TempPrintPositionAnzahlungItem.WkzEuroFieldID); }
		}

		/// <summary>
		/// Third flag using the same -1/0 encoding. Unlike the nullable columns, it has no ...Value
		/// twin, because the bool property is its only accessor.
		/// </summary>
		public bool IstSkontierfaehigDruck
		{
			get { return Convert.ToBoolean(GetInt16(TempPrintPositionAnzahlungItem.IstSkontierfaehigDruckFieldID)); }
			set	
			{
				if(value)
				{
					this[TempPrintPositionAnzahlungItem.IstSkontierfaehigDruckFieldID] = (Int16)(-1);
				}
				else
				{
					this[TempPrintPositionAnzahlungItem.IstSkontierfaehigDruckFieldID] = (Int16)(0);
				}
			}
		}

		/// <summary>
		/// Byte-array column, read and written as given and hidden from binding and property
		/// browsers. Neither constructor that takes values sets it.
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)] 
		public byte[] Timestamp
		{
			get { return GetBytes(TempPrintPositionAnzahlungItem.TimestampFieldID); }
			set	{ this[TempPrintPositionAnzahlungItem.TimestampFieldID] = value; }
		}
		#endregion

		#region Object Overrides
		#endregion

		#region IEntityItem Overrides

		/// <summary>
		/// Reports this item class as the entity type the adapter works with.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintPositionAnzahlungItem); }
		}

		#endregion

		/// <summary>
		/// Builds the item from the four key values and attaches the adapter. Nothing is loaded or
		/// saved here.
		/// </summary>
		public static TempPrintPositionAnzahlungItem Create(IEntityAdapter adapter, int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPositionAnzahlungItem item = new TempPrintPositionAnzahlungItem(connID, iD, infodruckId, infodruckDatum);
			item.Adapter = adapter;
			return item;
		}

		public static TempPrintPositionAnzahlungItem Fetch(IEntityAdapter adapter, int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
		{
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Example: Fetch(adapter, 5, 1, 3, d) reaches this overload with uncommittedSnapshot
		/// false. It adds ConnID=5, ID=1, InfodruckId=3 and InfodruckDatum=d as clause parameters
		/// in that order, then defers to the parameter-list overload.
		/// </summary>
		public static TempPrintPositionAnzahlungItem Fetch(IEntityAdapter adapter, int connID, Int16 iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot =  uncommittedSnapshot;
			parameters.AddClauseParameter(ConnIDFieldID,      connID);
			parameters.AddClauseParameter(IDFieldID,      iD);
			parameters.AddClauseParameter(InfodruckIdFieldID,      infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID,      infodruckDatum);
			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Passes the assembled parameters to the adapter's typed fetch. The keyed overloads above
		/// all end here.
		/// </summary>
		public static TempPrintPositionAnzahlungItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<TempPrintPositionAnzahlungItem>(parameters);
		}

		/// <summary>
		/// Builds a key-only item with no adapter and no other columns set, and passes it to
		/// TryDelete. Only the IsSucceeded flag of the result is returned.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, Int16 iD, int infodruckId, DateTime infodruckDatum)
		{
			TempPrintPositionAnzahlungItem item = new TempPrintPositionAnzahlungItem(connID, iD, infodruckId, infodruckDatum);
			return adapter.TryDelete(item).IsSucceeded;
		}
		
		/// <summary>
		/// Empty override: a child entity passed here leaves this item unchanged.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
	}
}

using System;
using System.ComponentModel;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// TempPrintVESRItem entity.
	/// </summary>
	[Serializable]
	public class TempPrintVESRItem : EntityItem
	{
		/// <summary>
		/// The ConnID field unique ID.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The ID field unique ID.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The InfodruckId field unique ID.
		/// </summary>
		public const string InfodruckIdFieldID = "InfodruckId";

		/// <summary>
		/// The InfodruckDatum field unique ID.
		/// </summary>
		public const string InfodruckDatumFieldID = "InfodruckDatum";

		/// <summary>
		/// The Mode field unique ID.
		/// </summary>
		public const string ModeFieldID = "Mode";

		/// <summary>
		/// The Bank field unique ID.
		/// </summary>
		public const string BankFieldID = "Bank";

		/// <summary>
		/// The VESRBank field unique ID.
		/// </summary>
		public const string VESRBankFieldID = "VESRBank";

		/// <summary>
		/// The Referenz field unique ID.
		/// </summary>
		public const string ReferenzFieldID = "Referenz";

		/// <summary>
		/// The VESRCode field unique ID.
		/// </summary>
		public const string VESRCodeFieldID = "VESRCode";

		/// <summary>
		/// The Mandant field unique ID.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The Empfaenger field unique ID.
		/// </summary>
		public const string EmpfaengerFieldID = "Empfaenger";

		/// <summary>
		/// The Bruttobetrag1 field unique ID.
		/// </summary>
		public const string Bruttobetrag1FieldID = "Bruttobetrag1";

		/// <summary>
		/// The Bruttobetrag2 field unique ID.
		/// </summary>
		public const string Bruttobetrag2FieldID = "Bruttobetrag2";

		/// <summary>
		/// The Wkz field unique ID.
		/// </summary>
		public const string WkzFieldID = "Wkz";

		/// <summary>
		/// The Timestamp field unique ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the TempPrintVESRItem class with default values.
		/// </summary>
		public TempPrintVESRItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintVESRItem class with the specified values.
		/// </summary>
		public TempPrintVESRItem(int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// These four fields form the composite key used by Fetch, Delete and FindItem; here ID
			// is a short, not an int as in the SEPA item.
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintVESRItem class using another entity as prototype.
		/// </summary>
		public TempPrintVESRItem(TempPrintVESRItem source)
		{
			// Copies all field values from the source, including the composite key.
			this.Clone(source);
		}

		/// <summary>
		/// Gets or sets the value for the ConnID field in the Fields collection.
		/// </summary>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the ID field in the Fields collection.
		/// </summary>
		public Int16 ID
		{
			// ID is an Int16 in this entity, so key values must fit in the range -32768 to 32767.
			get { return GetInt16(IDFieldID); }
			set { this[IDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the InfodruckId field in the Fields collection.
		/// </summary>
		public int InfodruckId
		{
			get { return GetInt32(InfodruckIdFieldID); }
			set { this[InfodruckIdFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the InfodruckDatum field in the Fields collection.
		/// </summary>
		public DateTime InfodruckDatum
		{
			get { return GetDateTime(InfodruckDatumFieldID); }
			set { this[InfodruckDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the Mode field in the Fields collection.
		/// </summary>
		public Int16? Mode
		{
			// Mode is nullable; ModeValue below goes through GetInt16 instead.
			get { return GetNullableInt16(ModeFieldID); }
			set { this[ModeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Mode field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 ModeValue
		{
			// Uses GetInt16 instead of the nullable getter, for callers that need a plain Int16.
			get { return GetInt16(ModeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Bank field in the Fields collection.
		/// </summary>
		public string Bank
		{
			// Bank and VESRBank are two separate fields, both read as nullable strings.
			get { return GetNullableString(BankFieldID); }
			set { this[BankFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Bank field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BankValue
		{
			get { return GetString(BankFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the VESRBank field in the Fields collection.
		/// </summary>
		public string VESRBank
		{
			get { return GetNullableString(VESRBankFieldID); }
			set { this[VESRBankFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the VESRBank field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VESRBankValue
		{
			get { return GetString(VESRBankFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Referenz field in the Fields collection.
		/// </summary>
		public string Referenz
		{
			get { return GetNullableString(ReferenzFieldID); }
			set { this[ReferenzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Referenz field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ReferenzValue
		{
			// Uses GetString instead of the nullable getter.
			get { return GetString(ReferenzFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the VESRCode field in the Fields collection.
		/// </summary>
		public string VESRCode
		{
			get { return GetNullableString(VESRCodeFieldID); }
			set { this[VESRCodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the VESRCode field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VESRCodeValue
		{
			get { return GetString(VESRCodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Mandant field in the Fields collection.
		/// </summary>
		public string Mandant
		{
			get { return GetNullableString(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Mandant field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MandantValue
		{
			get { return GetString(MandantFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Empfaenger field in the Fields collection.
		/// </summary>
		public string Empfaenger
		{
			get { return GetNullableString(EmpfaengerFieldID); }
			set { this[EmpfaengerFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Empfaenger field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string EmpfaengerValue
		{
			get { return GetString(EmpfaengerFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Bruttobetrag1 field in the Fields collection.
		/// </summary>
		public decimal? Bruttobetrag1
		{
			// Bruttobetrag1 and Bruttobetrag2 are stored independently; neither is derived from
			// the other here.
			get { return GetNullableDecimal(Bruttobetrag1FieldID); }
			set { this[Bruttobetrag1FieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Bruttobetrag1 field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Bruttobetrag1Value
		{
			// Uses GetDecimal instead of the nullable getter, for callers that need a plain
			// decimal.
			get { return GetDecimal(Bruttobetrag1FieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Bruttobetrag2 field in the Fields collection.
		/// </summary>
		public decimal? Bruttobetrag2
		{
			get { return GetNullableDecimal(Bruttobetrag2FieldID); }
			set { this[Bruttobetrag2FieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Bruttobetrag2 field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal Bruttobetrag2Value
		{
			get { return GetDecimal(Bruttobetrag2FieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Wkz field in the Fields collection.
		/// </summary>
		public string Wkz
		{
			get { return GetNullableString(WkzFieldID); }
			set { this[WkzFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Wkz field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WkzValue
		{
			get { return GetString(WkzFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Timestamp field in the Fields collection.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Kept hidden from binding and browsing because it is a raw byte array.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the typed entity for this item.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintVESRItem); }
		}

		/// <summary>
		/// Creates a new instance of the TempPrintVESRItem class and assigns the specified entity adapter.
		/// </summary>
		public static TempPrintVESRItem Create(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Only builds the item in memory with its key and adapter; nothing is written to the
			// data source here.
			return new TempPrintVESRItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintVESRItem class with the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintVESRItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// Reads committed data by default; use the overload with uncommittedSnapshot set to
			// true to read uncommitted data.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintVESRItem class with the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintVESRItem Fetch(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			parameters.UncommittedSnapshot = uncommittedSnapshot;

			parameters.AddClauseParameter(ConnIDFieldID, connID);
			// iD is passed as a short so the parameter matches the Int16 ID field.
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintVESRItem class that matches the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintVESRItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter decides what comes back when no row matches the parameters.
			return adapter.Fetch<TempPrintVESRItem>(parameters);
		}

		/// <summary>
		/// Deletes an item with the specified values from the data source.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, short iD, int infodruckId, DateTime infodruckDatum)
		{
			// A bare item carrying only the key is enough for the delete.
			TempPrintVESRItem item = new TempPrintVESRItem(connID, iD, infodruckId, infodruckDatum);
			// Returns false instead of throwing when the delete does not succeed.
			return adapter.TryDelete(item).IsSucceeded;
		}


		/// <summary>
		/// Left empty because this entity has no child entities to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}



	}
}

using System;
using System.ComponentModel;
using System.Xml.Serialization;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// TempPrintUeberweisungSEPAItem entity.
	/// </summary>
	[Serializable]
	public class TempPrintUeberweisungSEPAItem : EntityItem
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
		/// The Hausbank field unique ID.
		/// </summary>
		public const string HausbankFieldID = "Hausbank";

		/// <summary>
		/// The IBAN field unique ID.
		/// </summary>
		public const string IBANFieldID = "IBAN";

		/// <summary>
		/// The BIC field unique ID.
		/// </summary>
		public const string BICFieldID = "BIC";

		/// <summary>
		/// The VWZ field unique ID.
		/// </summary>
		public const string VWZFieldID = "VWZ";

		/// <summary>
		/// The BetragDrucken field unique ID.
		/// </summary>
		public const string BetragDruckenFieldID = "BetragDrucken";

		/// <summary>
		/// The WKZ field unique ID.
		/// </summary>
		public const string WKZFieldID = "WKZ";

		/// <summary>
		/// The Betrag field unique ID.
		/// </summary>
		public const string BetragFieldID = "Betrag";

		/// <summary>
		/// The Skonto field unique ID.
		/// </summary>
		public const string SkontoFieldID = "Skonto";

		/// <summary>
		/// The Timestamp field unique ID.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		/// Initializes a new instance of the TempPrintUeberweisungSEPAItem class with default values.
		/// </summary>
		public TempPrintUeberweisungSEPAItem()
		{
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintUeberweisungSEPAItem class with the specified values.
		/// </summary>
		public TempPrintUeberweisungSEPAItem(int connID, int iD, int infodruckId, DateTime infodruckDatum)
		{
			// The four key fields set here are the same four that Fetch, Delete and FindItem match
			// on, so they form the composite key of a row.
			this.ConnID = connID;
			this.ID = iD;
			this.InfodruckId = infodruckId;
			this.InfodruckDatum = infodruckDatum;
		}

		/// <summary>
		/// Initializes a new instance of the TempPrintUeberweisungSEPAItem class using another entity as prototype.
		/// </summary>
		public TempPrintUeberweisungSEPAItem(TempPrintUeberweisungSEPAItem source)
		{
			// Copies all field values from the source, so the new item carries the same composite
			// key as the source.
			this.Clone(source);
		}

		/// <summary>
		/// Gets or sets the value for the ConnID field in the Fields collection.
		/// </summary>
		public int ConnID
		{
			// ConnID is the first part of the composite key; changing it on a fetched item points
			// it at a different row.
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the value for the ID field in the Fields collection.
		/// </summary>
		public int ID
		{
			get { return GetInt32(IDFieldID); }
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
		/// Gets or sets the value for the Hausbank field in the Fields collection.
		/// </summary>
		public string Hausbank
		{
			// Returns null when the field holds no value, whereas HausbankValue goes through
			// GetString instead.
			get { return GetNullableString(HausbankFieldID); }
			set { this[HausbankFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Hausbank field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string HausbankValue
		{
			// Read-only and hidden from data binding and the property browser, so bound views only
			// show the nullable Hausbank property.
			get { return GetString(HausbankFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the IBAN field in the Fields collection.
		/// </summary>
		public string IBAN
		{
			get { return GetNullableString(IBANFieldID); }
			set { this[IBANFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the IBAN field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string IBANValue
		{
			get { return GetString(IBANFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the BIC field in the Fields collection.
		/// </summary>
		public string BIC
		{
			get { return GetNullableString(BICFieldID); }
			set { this[BICFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the BIC field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BICValue
		{
			get { return GetString(BICFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the VWZ field in the Fields collection.
		/// </summary>
		public string VWZ
		{
			get { return GetNullableString(VWZFieldID); }
			set { this[VWZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the VWZ field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string VWZValue
		{
			get { return GetString(VWZFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the BetragDrucken field in the Fields collection.
		/// </summary>
		public Int16? BetragDrucken
		{
			// Stored as a 16-bit integer rather than a bool, unlike Skonto, so any Int16 value can
			// be held here.
			get { return GetNullableInt16(BetragDruckenFieldID); }
			set { this[BetragDruckenFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the BetragDrucken field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public Int16 BetragDruckenValue
		{
			// Uses GetInt16 instead of the nullable getter, for callers that need a plain Int16.
			get { return GetInt16(BetragDruckenFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the WKZ field in the Fields collection.
		/// </summary>
		public string WKZ
		{
			get { return GetNullableString(WKZFieldID); }
			set { this[WKZFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the WKZ field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string WKZValue
		{
			get { return GetString(WKZFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Betrag field in the Fields collection.
		/// </summary>
		public decimal? Betrag
		{
			get { return GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the value for the Betrag field.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal BetragValue
		{
			// Uses GetDecimal instead of the nullable getter, for callers that need a plain
			// decimal.
			get { return GetDecimal(BetragFieldID); }
		}

		/// <summary>
		/// Gets or sets the value for the Skonto field in the Fields collection.
		/// </summary>
		public bool Skonto
		{
			// Any non-zero stored value reads as true, so both -1 and 1 give true.
			get { return Convert.ToBoolean(GetInt16(SkontoFieldID)); }
			set
			{
				// True is written as -1 and false as 0, so the stored Int16 is always one of those
				// two values when set through this property.
				if (value == true)
				{
					this[SkontoFieldID] = (short)-1;
				}
				else
				{
					this[SkontoFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the value for the Timestamp field in the Fields collection.
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Kept hidden from binding and browsing because it is a raw byte array, not a value
			// meant for display or editing.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		/// Gets the typed entity for this item.
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(TempPrintUeberweisungSEPAItem); }
		}

		/// <summary>
		/// Creates a new instance of the TempPrintUeberweisungSEPAItem class and assigns the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPAItem Create(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum)
		{
			// Only builds the item in memory with its key and adapter; nothing is written to the
			// data source here.
			return new TempPrintUeberweisungSEPAItem(connID, iD, infodruckId, infodruckDatum) { Adapter = adapter };
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSEPAItem class with the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPAItem Fetch(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum)
		{
			// Reads committed data by default; use the overload with uncommittedSnapshot set to
			// true to read uncommitted data.
			return Fetch(adapter, connID, iD, infodruckId, infodruckDatum, false);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSEPAItem class with the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPAItem Fetch(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();

			// Set before the key clauses are added; the flag is passed to the adapter along with
			// them.
			parameters.UncommittedSnapshot = uncommittedSnapshot;

			// All four key parts are required; dropping one widens the query to more than one
			// possible row.
			parameters.AddClauseParameter(ConnIDFieldID, connID);
			parameters.AddClauseParameter(IDFieldID, iD);
			parameters.AddClauseParameter(InfodruckIdFieldID, infodruckId);
			parameters.AddClauseParameter(InfodruckDatumFieldID, infodruckDatum);

			return Fetch(adapter, parameters);
		}

		/// <summary>
		/// Fetches a new instance of the TempPrintUeberweisungSEPAItem class that matches the specified parameters using the specified entity adapter.
		/// </summary>
		public static TempPrintUeberweisungSEPAItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter decides what comes back when no row matches the parameters.
			return adapter.Fetch<TempPrintUeberweisungSEPAItem>(parameters);
		}

		/// <summary>
		/// Deletes an item with the specified values from the data source.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, int connID, int iD, int infodruckId, DateTime infodruckDatum)
		{
			// A bare item carrying only the key is enough, because deletion matches on the key
			// fields.
			TempPrintUeberweisungSEPAItem item = new TempPrintUeberweisungSEPAItem(connID, iD, infodruckId, infodruckDatum);
			// Returns false instead of throwing when the delete does not succeed, so callers must
			// check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}


		/// <summary>
		/// Left empty because this entity defines no child entities to keep in step.
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}



	}
}

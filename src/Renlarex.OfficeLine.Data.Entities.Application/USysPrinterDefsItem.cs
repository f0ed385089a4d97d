using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a record of the USysPrinterDefs data table in the OfficeLine Application database.</para>
	/// <para>Class description: based on EntityItem.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysPrinterDefsItem : EntityItem
	{
		#region FieldID Definitions

		/// <summary>
		/// Field identifier for Property Bericht des Berichts. char(30) Allow DBNull: False.
		/// </summary>
		public const string BerichtFieldID = "Bericht";
		/// <summary>
		/// Field identifier for Property Country des Berichts. smallint Allow DBNull: False.
		/// </summary>
		public const string CountryFieldID = "Country";
		/// <summary>
		/// Field identifier for Property BerichtBezeichnung des Berichts. char(80) Allow DBNull: True.
		/// </summary>
		public const string BerichtBezeichnungFieldID = "BerichtBezeichnung";
		/// <summary>
		/// Field identifier for Property Art des Berichts. smallint Allow DBNull: True.
		/// </summary>
		public const string ArtFieldID = "Art";
		/// <summary>
		/// Field identifier for Property Report des Berichts. memo Allow DBNull: True.
		/// </summary>
		public const string ReportFieldID = "Report";
		/// <summary>
		/// Field identifier for Property RandLinks des Berichts. decimal(18,2) Allow DBNull: True.
		/// </summary>
		public const string RandLinksFieldID = "RandLinks";
		/// <summary>
		/// Field identifier for Property RandRechts des Berichts. decimal(18,2) Allow DBNull: True.
		/// </summary>
		public const string RandRechtsFieldID = "RandRechts";
		/// <summary>
		/// Field identifier for Property RandOben des Berichts. decimal(18,2) Allow DBNull: True.
		/// </summary>
		public const string RandObenFieldID = "RandOben";
		/// <summary>
		/// Field identifier for Property RandUnten des Berichts. decimal(18,2) Allow DBNull: True.
		/// </summary>
		public const string RandUntenFieldID = "RandUnten";
		/// <summary>
		/// Field identifier for Property Option des Berichts. int Allow DBNull: False.
		/// </summary>
		public const string OptionFieldID = "Option";
		/// <summary>
		/// Field identifier for Property PaperSize des Berichts. smallint Allow DBNull: True.
		/// </summary>
		public const string PaperSizeFieldID = "PaperSize";
		/// <summary>
		/// Field identifier for Property Timestamp des Berichts. timestamp Allow DBNull: True.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysPrinterDefsItem class.
		/// </summary>
		public USysPrinterDefsItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the USysPrinterDefsItem class that contains the given data.
		/// </summary>
		/// <param name="bericht">The initial value for Property Bericht.</param>
		/// <param name="country">The initial value for Property Country.</param>
		public USysPrinterDefsItem(string bericht, short country)
		{
			// Bericht and Country together form the key that Fetch, Delete and FindItem use, so
			// both must be set before the item is bound or deleted.
			Bericht = bericht;
			Country = country;
		}

		/// <summary>
		/// Initializes a new instance of the USysPrinterDefsItem class that contains the given data.
		/// </summary>
		/// <param name="source">A source entity for cloning.</param>
		public USysPrinterDefsItem(USysPrinterDefsItem source)
		{
			// The fields are copied from source by the base Clone; no key is set here beyond what
			// source holds.
			Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// 
		/// <para>Gets or sets the Bericht of this Bericht.</para>
		/// <para>Property description: eindeutiger Berichtscode</para>
		/// </summary>
		public string Bericht
		{
			// Bericht is the key column and never allows DBNull, so the non-nullable getter is
			// used.
			get { return GetString(BerichtFieldID); }
			set { this[BerichtFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Country of this Bericht.</para>
		/// <para>Property description: Landeskennung</para>
		/// </summary>
		public short Country
		{
			get { return GetInt16(CountryFieldID); }
			set { this[CountryFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the BerichtBezeichnung of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld BerichtBezeichnung.</para>
		/// </summary>
		public string BerichtBezeichnung
		{
			// BerichtBezeichnung allows DBNull; this getter keeps null apart from an empty text,
			// while BerichtBezeichnungValue reads it through GetString.
			get { return GetNullableString(BerichtBezeichnungFieldID); }
			set { this[BerichtBezeichnungFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld BerichtBezeichnung. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string BerichtBezeichnungValue
		{
			// For code that wants a plain string even when the column is DBNull; hidden from
			// binding so grids show only the nullable property.
			get { return GetString(BerichtBezeichnungFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Art of this Bericht.</para>
		/// <para>Property description: ohne Art</para>
		/// </summary>
		public short? Art
		{
			// Art allows DBNull, so it is exposed as short?; ArtValue reads the same field as a
			// plain short.
			get { return GetNullableInt16(ArtFieldID); }
			set { this[ArtFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld Art. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short ArtValue
		{
			// Reads through GetInt16 even when the column is DBNull, so callers cannot tell a
			// missing Art from a stored value this way.
			get { return GetInt16(ArtFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Report of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld Report.</para>
		/// </summary>
		public string Report
		{
			get { return GetNullableString(ReportFieldID); }
			set { this[ReportFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld Report. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ReportValue
		{
			get { return GetString(ReportFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the RandLinks of this Bericht.</para>
		/// <para>Property description: mögliche Ränder zum Büroblatt</para>
		/// </summary>
		public decimal? RandLinks
		{
			// The four margin columns are decimal(18,2) and allow DBNull, so each has a nullable
			// property and a plain Value twin.
			get { return GetNullableDecimal(RandLinksFieldID); }
			set { this[RandLinksFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld RandLinks. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RandLinksValue
		{
			// Reads the margin through GetDecimal, which does not surface DBNull as null; use
			// RandLinks when the two must be told apart.
			get { return GetDecimal(RandLinksFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the RandRechts of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld RandRechts.</para>
		/// </summary>
		public decimal? RandRechts
		{
			get { return GetNullableDecimal(RandRechtsFieldID); }
			set { this[RandRechtsFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld RandRechts. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RandRechtsValue
		{
			get { return GetDecimal(RandRechtsFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the RandOben of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld RandOben.</para>
		/// </summary>
		public decimal? RandOben
		{
			get { return GetNullableDecimal(RandObenFieldID); }
			set { this[RandObenFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld RandOben. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RandObenValue
		{
			get { return GetDecimal(RandObenFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the RandUnten of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld RandUnten.</para>
		/// </summary>
		public decimal? RandUnten
		{
			get { return GetNullableDecimal(RandUntenFieldID); }
			set { this[RandUntenFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld RandUnten. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public decimal RandUntenValue
		{
			get { return GetDecimal(RandUntenFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Option of this Bericht.</para>
		/// <para>Property description: Optionswert</para>
		/// </summary>
		public int Option
		{
			// Option in this table never allows DBNull, unlike Option in USysRegistry, so it is a
			// plain int with no Value twin.
			get { return GetInt32(OptionFieldID); }
			set { this[OptionFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the PaperSize of this Bericht.</para>
		/// <para>Property description: Papierart 1=Punktiert,2=Flach,3=Spezial</para>
		/// </summary>
		public short? PaperSize
		{
			// The stored codes follow the table description: 1, 2 and 3; other values are not
			// checked here.
			get { return GetNullableInt16(PaperSizeFieldID); }
			set { this[PaperSizeFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld PaperSize. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public short PaperSizeValue
		{
			get { return GetInt16(PaperSizeFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Timestamp of this Bericht.</para>
		/// <para>Property description: automatische Zeitmarke</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public byte[] Timestamp
		{
			// Timestamp is the row version the database sets; it is hidden from binding and is not
			// part of the key.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		#endregion

		#region Type Specific

		/// <summary>
		/// 
		/// <para>Returns the runtime type of this EntityItem instance.</para>
		/// <para>Method description: Implements EntityItem.EntityType.</para>
		/// </summary>
		public override Type EntityType
		{
			get { return typeof(USysPrinterDefsItem); }
		}


		/// <summary>
		/// Creates a new bound instance of the USysPrinterDefsItem class.
		/// </summary>
		public static USysPrinterDefsItem Create(IEntityAdapter adapter, string bericht, short country)
		{
			// The item is only bound to the adapter; nothing is written until the adapter saves
			// it.
			USysPrinterDefsItem item = new USysPrinterDefsItem(bericht, country);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Retrieves a single instance of the USysPrinterDefsItem type.
		/// </summary>
		public static USysPrinterDefsItem Fetch(IEntityAdapter adapter, string bericht, short country)
		{
			// Reads committed data by default; pass true to the overload to read an uncommitted
			// snapshot.
			return USysPrinterDefsItem.Fetch(adapter,bericht, country, false);
		}

		/// <summary>
		/// Retrieves a single instance of the USysPrinterDefsItem type.
		/// </summary>
		public static USysPrinterDefsItem Fetch(IEntityAdapter adapter, string bericht, short country, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Both key columns go into the clause, so at most one row matches.
			qpl.AddClauseParameter(BerichtFieldID, bericht);
			qpl.AddClauseParameter(CountryFieldID, country);
			return USysPrinterDefsItem.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves a single instance of the USysPrinterDefsItem type.
		/// </summary>
		public static USysPrinterDefsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The result when no row matches depends on the adapter.
			return adapter.Fetch<USysPrinterDefsItem>(parameters);
		}

		/// <summary>
		/// Deletes the Berichts instance instance identified by the given key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string bericht, short country)
		{
			// A bare item carrying only the key is enough for the delete; no fetch is done first.
			USysPrinterDefsItem item = new USysPrinterDefsItem(bericht, country);
			// Returns false when the delete does not succeed instead of throwing, so callers must
			// check the result.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// 
		/// <para>Keeps local data constraints synchronized for a given child.</para>
		/// <para>Method description: Overrides EntityItem.UpdateConstrainedData.</para>
		/// </summary>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}

		#endregion

	}
}

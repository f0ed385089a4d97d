using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Application
{
	/// <summary>
	/// 
	/// <para>Represents a record of the USysReports data table in the OfficeLine Application database.</para>
	/// <para>Class description: based on EntityItem.</para>
	/// </summary>
	[SerializableAttribute()]
	public class USysReportsItem : EntityItem
	{
		#region FieldID Definitions

		/// <summary>
		/// Field identifier for Property Applikation des Berichts. varchar(6) Allow DBNull: False.
		/// </summary>
		public const string ApplikationFieldID = "Applikation";
		/// <summary>
		/// Field identifier for Property Option des Berichts. int Allow DBNull: False.
		/// </summary>
		public const string OptionFieldID = "Option";
		/// <summary>
		/// Field identifier for Property Report des Berichts. char(30) Allow DBNull: False.
		/// </summary>
		public const string ReportFieldID = "Report";
		/// <summary>
		/// Field identifier for Property Field des Berichts. char(30) Allow DBNull: False.
		/// </summary>
		public const string FieldFieldID = "Field";
		/// <summary>
		/// Field identifier for Property ReportBezeichnung des Berichts. char(60) Allow DBNull: False.
		/// </summary>
		public const string ReportBezeichnungFieldID = "ReportBezeichnung";
		/// <summary>
		/// Field identifier for Property FieldBezeichnung des Berichts. char(60) Allow DBNull: False.
		/// </summary>
		public const string FieldBezeichnungFieldID = "FieldBezeichnung";
		/// <summary>
		/// Field identifier for Property StandardWidth des Berichts. decimal(18,0) Allow DBNull: False.
		/// </summary>
		public const string StandardWidthFieldID = "StandardWidth";
		/// <summary>
		/// Field identifier for Property MinWidth des Berichts. decimal(18,0) Allow DBNull: False.
		/// </summary>
		public const string MinWidthFieldID = "MinWidth";
		/// <summary>
		/// Field identifier for Property MaxWidth des Berichts. decimal(18,0) Allow DBNull: False.
		/// </summary>
		public const string MaxWidthFieldID = "MaxWidth";
		/// <summary>
		/// Field identifier for Property SizeIncreaseLeft des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string SizeIncreaseLeftFieldID = "SizeIncreaseLeft";
		/// <summary>
		/// Field identifier for Property SizeIncreaseRight des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string SizeIncreaseRightFieldID = "SizeIncreaseRight";
		/// <summary>
		/// Field identifier for Property SizeDecreaseLeft des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string SizeDecreaseLeftFieldID = "SizeDecreaseLeft";
		/// <summary>
		/// Field identifier for Property SizeDecreaseRight des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string SizeDecreaseRightFieldID = "SizeDecreaseRight";
		/// <summary>
		/// Field identifier for Property MoveLeft des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string MoveLeftFieldID = "MoveLeft";
		/// <summary>
		/// Field identifier for Property MoveRight des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string MoveRightFieldID = "MoveRight";
		/// <summary>
		/// Field identifier for Property Parent des Berichts. char(255) Allow DBNull: True.
		/// </summary>
		public const string ParentValueFieldID = "Parent";
		/// <summary>
		/// Field identifier for Property Country des Berichts. smallint Allow DBNull: False.
		/// </summary>
		public const string CountryFieldID = "Country";
		/// <summary>
		/// Field identifier for Property Timestamp des Berichts. timestamp Allow DBNull: True.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion


		#region Constructors

		/// <summary>
		/// Initializes a new empty instance of the USysReportsItem class.
		/// </summary>
		public USysReportsItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the USysReportsItem class that contains the given data.
		/// </summary>
		/// <param name="applikation">The initial value for Property Applikation.</param>
		/// <param name="option">The initial value for Property Option.</param>
		/// <param name="report">The initial value for Property Report.</param>
		/// <param name="field">The initial value for Property Field.</param>
		public USysReportsItem(string applikation, int option, string report, string field)
		{
			// Applikation, Option, Report and Field form the four-part key. Option is part of the
			// key here, unlike in the other tables.
			Applikation = applikation;
			Option = option;
			Report = report;
			Field = field;
		}

		/// <summary>
		/// Initializes a new instance of the USysReportsItem class that contains the given data.
		/// </summary>
		/// <param name="source">A source entity for cloning.</param>
		public USysReportsItem(USysReportsItem source)
		{
			// The fields are copied from source by the base Clone.
			Clone(source);
		}

		#endregion

		#region Properties

		/// <summary>
		/// 
		/// <para>Gets or sets the Applikation of this Bericht.</para>
		/// <para>Property description: Applikation</para>
		/// </summary>
		public string Applikation
		{
			get { return GetString(ApplikationFieldID); }
			set { this[ApplikationFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Option of this Bericht.</para>
		/// <para>Property description: Optionswert</para>
		/// </summary>
		public int Option
		{
			get { return GetInt32(OptionFieldID); }
			set { this[OptionFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Report of this Bericht.</para>
		/// <para>Property description: Berichtseintrag</para>
		/// </summary>
		public string Report
		{
			get { return GetString(ReportFieldID); }
			set { this[ReportFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Field of this Bericht.</para>
		/// <para>Property description: Report Field</para>
		/// </summary>
		public string Field
		{
			get { return GetString(FieldFieldID); }
			set { this[FieldFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the ReportBezeichnung of this Bericht.</para>
		/// <para>Property description: Berichtbezeichnung</para>
		/// </summary>
		public string ReportBezeichnung
		{
			// ReportBezeichnung and FieldBezeichnung never allow DBNull but are not set by the key
			// constructor, so they must be filled before saving.
			get { return GetString(ReportBezeichnungFieldID); }
			set { this[ReportBezeichnungFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the FieldBezeichnung of this Bericht.</para>
		/// <para>Property description: Bezeichnung des Bericht Field</para>
		/// </summary>
		public string FieldBezeichnung
		{
			get { return GetString(FieldBezeichnungFieldID); }
			set { this[FieldBezeichnungFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the StandardWidth of this Bericht.</para>
		/// <para>Property description: Standardbreite</para>
		/// </summary>
		public decimal StandardWidth
		{
			// The widths are decimal(18,0), so only whole values are stored. They also never allow
			// DBNull and are not set by the key constructor. No check is done here that MinWidth
			// does not exceed StandardWidth or MaxWidth.
			get { return GetDecimal(StandardWidthFieldID); }
			set { this[StandardWidthFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the MinWidth of this Bericht.</para>
		/// <para>Property description: Minimalbreite</para>
		/// </summary>
		public decimal MinWidth
		{
			get { return GetDecimal(MinWidthFieldID); }
			set { this[MinWidthFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the MaxWidth of this Bericht.</para>
		/// <para>Property description: Maximalbreite</para>
		/// </summary>
		public decimal MaxWidth
		{
			get { return GetDecimal(MaxWidthFieldID); }
			set { this[MaxWidthFieldID] = value; }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the SizeIncreaseLeft of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld SizeIncreaseLeft.</para>
		/// </summary>
		public string SizeIncreaseLeft
		{
			// The size and move columns are char(255) and allow DBNull; each has a nullable
			// property and a plain Value twin.
			get { return GetNullableString(SizeIncreaseLeftFieldID); }
			set { this[SizeIncreaseLeftFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld SizeIncreaseLeft. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SizeIncreaseLeftValue
		{
			// Reads the field through GetString for callers that do not handle DBNull; hidden from
			// binding.
			get { return GetString(SizeIncreaseLeftFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the SizeIncreaseRight of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld SizeIncreaseRight.</para>
		/// </summary>
		public string SizeIncreaseRight
		{
			get { return GetNullableString(SizeIncreaseRightFieldID); }
			set { this[SizeIncreaseRightFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld SizeIncreaseRight. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SizeIncreaseRightValue
		{
			get { return GetString(SizeIncreaseRightFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the SizeDecreaseLeft of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld SizeDecreaseLeft.</para>
		/// </summary>
		public string SizeDecreaseLeft
		{
			get { return GetNullableString(SizeDecreaseLeftFieldID); }
			set { this[SizeDecreaseLeftFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld SizeDecreaseLeft. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SizeDecreaseLeftValue
		{
			get { return GetString(SizeDecreaseLeftFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the SizeDecreaseRight of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld SizeDecreaseRight.</para>
		/// </summary>
		public string SizeDecreaseRight
		{
			get { return GetNullableString(SizeDecreaseRightFieldID); }
			set { this[SizeDecreaseRightFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld SizeDecreaseRight. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string SizeDecreaseRightValue
		{
			get { return GetString(SizeDecreaseRightFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the MoveLeft of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld MoveLeft.</para>
		/// </summary>
		public string MoveLeft
		{
			get { return GetNullableString(MoveLeftFieldID); }
			set { this[MoveLeftFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld MoveLeft. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MoveLeftValue
		{
			get { return GetString(MoveLeftFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the MoveRight of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld MoveRight.</para>
		/// </summary>
		public string MoveRight
		{
			get { return GetNullableString(MoveRightFieldID); }
			set { this[MoveRightFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld MoveRight. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string MoveRightValue
		{
			get { return GetString(MoveRightFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the ParentValue of this Bericht.</para>
		/// <para>Property description: Nullable property for Feld ParentValue.</para>
		/// </summary>
		public string ParentValue
		{
			// The property is named ParentValue but maps to the column Parent through
			// ParentValueFieldID.
			get { return GetNullableString(ParentValueFieldID); }
			set { this[ParentValueFieldID] = value; }
		}

		/// <summary>
		/// 
		/// <para>ReadOnly Property for Feld ParentValue. (Container class: HiddenForDataBinding)</para>
		/// </summary>
		[HiddenForDataBinding]
		[Browsable(false)]
		public string ParentValueValue
		{
			// Plain-string twin of ParentValue, hence the doubled name.
			get { return GetString(ParentValueFieldID); }
		}


		/// <summary>
		/// 
		/// <para>Gets or sets the Country of this Bericht.</para>
		/// <para>Property description: Landeskennung</para>
		/// </summary>
		public short Country
		{
			// Country never allows DBNull and, unlike in USysPrinterDefs, is not part of this key.
			// It is not set by the key constructor.
			get { return GetInt16(CountryFieldID); }
			set { this[CountryFieldID] = value; }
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
			// Row version set by the database; hidden from binding.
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
			get { return typeof(USysReportsItem); }
		}


		/// <summary>
		/// Creates a new bound instance of the USysReportsItem class.
		/// </summary>
		public static USysReportsItem Create(IEntityAdapter adapter, string applikation, int option, string report, string field)
		{
			// Only binds the adapter; the required non-key columns still have to be set before
			// saving.
			USysReportsItem item = new USysReportsItem(applikation, option, report, field);
			item.Adapter = adapter;
			return item;
		}

		/// <summary>
		/// Retrieves a single instance of the USysReportsItem type.
		/// </summary>
		public static USysReportsItem Fetch(IEntityAdapter adapter, string applikation, int option, string report, string field)
		{
			// Reads committed data by default.
			return USysReportsItem.Fetch(adapter,applikation, option, report, field, false);
		}

		/// <summary>
		/// Retrieves a single instance of the USysReportsItem type.
		/// </summary>
		public static USysReportsItem Fetch(IEntityAdapter adapter, string applikation, int option, string report, string field, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// All four key columns are added; Country is not, so rows for every country share one
			// key.
			qpl.AddClauseParameter(ApplikationFieldID, applikation);
			qpl.AddClauseParameter(OptionFieldID, option);
			qpl.AddClauseParameter(ReportFieldID, report);
			qpl.AddClauseParameter(FieldFieldID, field);
			return USysReportsItem.Fetch(adapter, qpl);
		}

		/// <summary>
		/// Retrieves a single instance of the USysReportsItem type.
		/// </summary>
		public static USysReportsItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<USysReportsItem>(parameters);
		}

		/// <summary>
		/// Deletes the Berichts instance instance identified by the given key values.
		/// </summary>
		public static bool Delete(IEntityAdapter adapter, string applikation, int option, string report, string field)
		{
			// A bare key-only item is enough for the delete; no fetch is done first.
			USysReportsItem item = new USysReportsItem(applikation, option, report, field);
			// Returns false when the delete does not succeed instead of throwing.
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

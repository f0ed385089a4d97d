using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.Core.ComponentModel;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	#region TempAkzNebensatzItem
	/// <summary>
	/// Represents a record of the 'TempAkzNebensatz' table.
	/// </summary>
	[Serializable()]
	public class TempAkzNebensatzItem : EntityItem
	{
		#region Fields
		/// <summary>
		/// The field ID.
		/// </summary>
		public const string IDFieldID = "ID";

		/// <summary>
		/// The field ConnID.
		/// </summary>
		public const string ConnIDFieldID = "ConnID";

		/// <summary>
		/// The field KtoKo.
		/// </summary>
		public const string KtoKoFieldID = "KtoKo";

		/// <summary>
		/// The field Akz.
		/// </summary>
		public const string AkzFieldID = "Akz";

		/// <summary>
		/// The field WKz.
		/// </summary>
		public const string WKzFieldID = "WKz";

		/// <summary>
		/// The field Mandant.
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// The field Tan.
		/// </summary>
		public const string TanFieldID = "Tan";

		/// <summary>
		/// The field Periode.
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// The field Betrag.
		/// </summary>
		public const string BetragFieldID = "Betrag";

		/// <summary>
		/// The field Belegnummer.
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// The field Belegdatum.
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";

		/// <summary>
		/// The field Buchungstext.
		/// </summary>
		public const string BuchungstextFieldID = "Buchungstext";

		/// <summary>
		/// The field Timestamp.
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		#endregion
		
		#region Constructors
		/// <summary>
		/// Initializes a new instance of TempAkzNebensatzItem.
		/// </summary>
		public TempAkzNebensatzItem() : base()
		{
		}
		
		/// <summary>
		/// Clones the specified source.
		/// </summary>
		/// <param name="source">The source.</param>
		public TempAkzNebensatzItem(TempAkzNebensatzItem source) 
		{
			// The copy constructor takes every field from the source through Clone and leaves the
			// adapter to Clone, so a copy is bound to storage only as far as Clone makes it so.
			Clone(source);
		}
		#endregion
		
		#region Properties

		/// <summary>
		/// Gets or sets ID corresponding to field ID.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public int ID
		{
			// ID is read with the non-nullable getter, so the key must be set before it is read;
			// the field constants above are the column names the adapter queries by, and renaming
			// one breaks both the getters and the query clauses.
			get { return GetInt32(IDFieldID); }
			set { this[IDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets ConnID corresponding to field ConnID.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public int ConnID
		{
			get { return GetInt32(ConnIDFieldID); }
			set { this[ConnIDFieldID] = value; }
		}
		
		/// <summary>
		/// Gets or sets KtoKo corresponding to field KtoKo.
		/// </summary>
		public String KtoKo
		{
			// The nullable getter returns null for a missing value, while KtoKoValue below uses
			// the plain getter for callers that want the raw value; keep both in step when the
			// column changes.
			get { return GetNullableString(KtoKoFieldID); }
			set { this[KtoKoFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of KtoKo corresponding to field KtoKo.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String KtoKoValue
		{
			get { return GetString(KtoKoFieldID); }
		}

		/// <summary>
		/// Gets or sets Akz corresponding to field Akz.
		/// </summary>
		public String Akz
		{
			get { return GetNullableString(AkzFieldID); }
			set { this[AkzFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Akz corresponding to field Akz.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String AkzValue
		{
			get { return GetString(AkzFieldID); }
		}

		/// <summary>
		/// Gets or sets WKz corresponding to field WKz.
		/// </summary>
		public String WKz
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of WKz corresponding to field WKz.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String WKzValue
		{
			get { return GetString(WKzFieldID); }
		}

		/// <summary>
		/// Gets or sets Mandant corresponding to field Mandant.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int16.</exception>
		public Int16? Mandant
		{
			// Mandant is nullable here, but the set's Fetch filters on a non-nullable Int16, so
			// rows whose Mandant is null never come back from that overload.
			get { return GetNullableInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Mandant corresponding to field Mandant.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int16 MandantValue
		{
			// MandantValue reads through the non-nullable getter, so it gives no null case; use
			// Mandant when the column may be empty.
			get { return GetInt16(MandantFieldID); }
		}

		/// <summary>
		/// Gets or sets Tan corresponding to field Tan.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public Int32? Tan
		{
			get { return GetNullableInt32(TanFieldID); }
			set { this[TanFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Tan corresponding to field Tan.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 TanValue
		{
			get { return GetInt32(TanFieldID); }
		}

		/// <summary>
		/// Gets or sets Periode corresponding to field Periode.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to int32.</exception>
		public Int32? Periode
		{
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Periode corresponding to field Periode.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Int32 PeriodeValue
		{
			get { return GetInt32(PeriodeFieldID); }
		}

		/// <summary>
		/// Gets or sets Betrag corresponding to field Betrag.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to decimal.</exception>
		public Decimal? Betrag
		{
			// Betrag is decimal so amounts keep exact cents; a value of 12.345 is stored as given,
			// with no rounding done here.
			get { return GetNullableDecimal(BetragFieldID); }
			set { this[BetragFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Betrag corresponding to field Betrag.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Decimal BetragValue
		{
			get { return GetDecimal(BetragFieldID); }
		}

		/// <summary>
		/// Gets or sets Belegnummer corresponding to field Belegnummer.
		/// </summary>
		public String Belegnummer
		{
			get { return GetNullableString(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Belegnummer corresponding to field Belegnummer.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BelegnummerValue
		{
			get { return GetString(BelegnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets Belegdatum corresponding to field Belegdatum.
		/// </summary>
		/// <exception cref="InvalidCastException">The input value could not be cast to date time.</exception>
		public DateTime? Belegdatum
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Belegdatum corresponding to field Belegdatum.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public DateTime BelegdatumValue
		{
			get { return GetDateTime(BelegdatumFieldID); }
		}

		/// <summary>
		/// Gets or sets Buchungstext corresponding to field Buchungstext.
		/// </summary>
		public String Buchungstext
		{
			get { return GetNullableString(BuchungstextFieldID); }
			set { this[BuchungstextFieldID] = value; }
		}
		/// <summary>
		/// Gets the value of Buchungstext corresponding to field Buchungstext.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public String BuchungstextValue
		{
			get { return GetString(BuchungstextFieldID); }
		}

		/// <summary>
		/// Gets or sets Timestamp corresponding to field Timestamp.
		/// </summary>
		[HiddenForDataBinding()]
		[Browsable(false)]
		public Byte[] Timestamp
		{
			// Timestamp is the row version the adapter carries for updates and deletes; it is
			// hidden from binding so grids do not show or edit it.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		
		/// <summary>
		/// Gets the data type the current item instance represents.
		/// </summary>
		/// <returns>The entity type.</returns>
		public override Type EntityType
		{
			get { return typeof (TempAkzNebensatzItem); }
		}
		#endregion
		
		#region Static methods
		/// <summary>
		/// Creates a new <see cref="TempAkzNebensatzItem"/> object attached to the specified entity adapter.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <returns>The newly created record.</returns>
		public static TempAkzNebensatzItem Create(IEntityAdapter adapter)
		{
			// Create only binds a fresh, empty record to the adapter; nothing is written to
			// storage until the caller saves it.
			TempAkzNebensatzItem entity;
			entity = new TempAkzNebensatzItem();
			entity.Adapter = adapter;
			return entity;
		}

		/// <summary>
		/// Creates a <see cref="TempAkzNebensatzItem"/> object that represents a record 
		/// of the 'TempAkzNebensatz' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="iD">Identifies record by ID.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAkzNebensatzItem Fetch(IEntityAdapter adapter, Int32 iD)
		{
			return Fetch(adapter, iD, false);
		}

		/// <summary>
		/// Creates a <see cref="TempAkzNebensatzItem"/> object that represents a record 
		/// of the 'TempAkzNebensatz' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="iD">Identifies record by ID.</param>
		/// <param name="uncommittedSnapshot">'true' for read access to uncommitted records only (dirty-read), 'false' otherwise.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAkzNebensatzItem Fetch(IEntityAdapter adapter, Int32 iD, bool uncommittedSnapshot)
		{
			// A fetch by ID alone: the single clause on ID is the whole key of this table.
			QueryParameterList parameters;
			parameters = new QueryParameterList();
			// With UncommittedSnapshot true the read may see rows other transactions have not
			// committed yet.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			parameters.AddClauseParameter(IDFieldID, iD);
			return Fetch(adapter, parameters);
		}
		
		/// <summary>
		/// Creates a <see cref="TempAkzNebensatzItem"/> object that represents a record 
		/// of the 'TempAkzNebensatz' table with the specified characteristics.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="parameters">Defines query parameters.</param>
		/// <returns>The record corresponding to the specified parameters.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		/// <exception cref="ArgumentException">If parameters is 'null'.</exception>
		/// <exception cref="RecordNotFoundException">If the record could not be found.</exception>
		public static TempAkzNebensatzItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Throws RecordNotFoundException when no row matches rather than returning null, so
			// callers that expect misses must catch it.
			return adapter.Fetch<TempAkzNebensatzItem>(parameters);
		}

		/// <summary>
		/// Deletes a record from the 'TempAkzNebensatz' table that corresponds to the specified arguments.
		/// </summary>
		/// <param name="adapter">The entity adapter that provides data storage access.</param>
		/// <param name="iD">Identifies record by ID.</param>
		/// <returns>'true' if the record was found and could be deleted, 'false' otherwise.</returns>
		/// <exception cref="ArgumentNullException">If adapter is 'null'.</exception>
		public static bool Delete(IEntityAdapter adapter, Int32 iD)
		{
			// Delete needs only the key, so a bare record carrying just the ID is enough for the
			// adapter to identify the row.
			TempAkzNebensatzItem entity;
			entity = new TempAkzNebensatzItem();
			entity.ID = iD;
			// Uses TryDelete so a missing row gives false instead of an exception.
			return adapter.TryDelete(entity).IsSucceeded;
		}
		#endregion 

		#region Provisional methods
		/// <summary>
		/// Updates constrained rkeys of all subordinate entities.
		/// </summary>
		/// <param name="childEntity">The subordinate entity.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion
		
	}
	#endregion
}

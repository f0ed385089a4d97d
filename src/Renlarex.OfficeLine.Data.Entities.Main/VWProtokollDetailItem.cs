using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.Core.ComponentModel;
using Renlarex.Core.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Represents a record of the VWProtokollDetail table.
	/// </summary>
	[Serializable()]
	public class VWProtokollDetailItem : EntityItem
	{
		#region Field Identifier Definitions

		/// <summary>
		/// Identifier of the @Protokollnummer field of this entity item.
		/// </summary>
		public const string ProtokollnummerFieldID = "Protokollnummer"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Mandant field of this entity item.
		/// </summary>
		public const string MandantFieldID = "Mandant"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @ProtokollKopfPosNummer field of this entity item.
		/// </summary>
		public const string ProtokollKopfPosNummerFieldID = "ProtokollKopfPosNummer"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @ProtokollDetailPosNummer field of this entity item.
		/// </summary>
		public const string ProtokollDetailPosNummerFieldID = "ProtokollDetailPosNummer"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @BelID field of this entity item.
		/// </summary>
		public const string BelIDFieldID = "BelID"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @WdhVertragsNummer field of this entity item.
		/// </summary>
		public const string WdhVertragsNummerFieldID = "WdhVertragsNummer"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @Kto field of this entity item.
		/// </summary>
		public const string KtoFieldID = "Kto"; // Database data type: String
		/// <summary>
		/// Identifier of the @Aussetzung field of this entity item.
		/// </summary>
		public const string AussetzungFieldID = "Aussetzung"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @Begruendung field of this entity item.
		/// </summary>
		public const string BegruendungFieldID = "Begruendung"; // Database data type: String
		/// <summary>
		/// Identifier of the @OffeneAussetzungen field of this entity item.
		/// </summary>
		public const string OffeneAussetzungenFieldID = "OffeneAussetzungen"; // Database data type: Int16
		/// <summary>
		/// Identifier of the @AltLetzteAusfuehrung field of this entity item.
		/// </summary>
		public const string AltLetzteAusfuehrungFieldID = "AltLetzteAusfuehrung"; // Database data type: DateTime
		/// <summary>
		/// Identifier of the @AltNaechstefaelligeAusfuehrung field of this entity item.
		/// </summary>
		public const string AltNaechstefaelligeAusfuehrungFieldID = "AltNaechstefaelligeAusfuehrung"; // Database data type: DateTime
		/// <summary>
		/// Identifier of the @NeuLetzteAusfuehrung field of this entity item.
		/// </summary>
		public const string NeuLetzteAusfuehrungFieldID = "NeuLetzteAusfuehrung"; // Database data type: DateTime
		/// <summary>
		/// Identifier of the @NeuNaechstefaelligeAusfuehrung field of this entity item.
		/// </summary>
		public const string NeuNaechstefaelligeAusfuehrungFieldID = "NeuNaechstefaelligeAusfuehrung"; // Database data type: DateTime
		/// <summary>
		/// Identifier of the @Wkz field of this entity item.
		/// </summary>
		public const string WkzFieldID = "Wkz"; // Database data type: String
		/// <summary>
		/// Identifier of the @FehlerNummer field of this entity item.
		/// </summary>
		public const string FehlerNummerFieldID = "FehlerNummer"; // Database data type: Int32
		/// <summary>
		/// Identifier of the @FehlerBeschreibung field of this entity item.
		/// </summary>
		public const string FehlerBeschreibungFieldID = "FehlerBeschreibung"; // Database data type: String
		/// <summary>
		/// Identifier of the @SteuerGesamtbetrag field of this entity item.
		/// </summary>
		public const string SteuerGesamtbetragFieldID = "SteuerGesamtbetrag"; // Database data type: SqlDecimal
		/// <summary>
		/// Identifier of the @BruttoGesamtbetrag field of this entity item.
		/// </summary>
		public const string BruttoGesamtbetragFieldID = "BruttoGesamtbetrag"; // Database data type: SqlDecimal
		/// <summary>
		/// Identifier of the @Timestamp field of this entity item.
		/// </summary>
		public const string TimestampFieldID = "Timestamp"; // Database data type: Timestamp

		#endregion
		#region Constructors

		/// <summary>
		/// Initializes a new instance of the <see cref="VWProtokollDetailItem"/> class.
		/// </summary>
		public VWProtokollDetailItem()
			: base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="VWProtokollDetailItem"/> class with only required properties.
		/// </summary>
		/// <param name="protokollnummer">Provides a initialization value for the @Protokollnummer field of this entity item.</param>
		/// <param name="protokollKopfPosNummer">Provides a initialization value for the @ProtokollKopfPosNummer field of this entity item.</param>
		/// <param name="protokollDetailPosNummer">Provides a initialization value for the @ProtokollDetailPosNummer field of this entity item.</param>
		/// <param name="mandant">Provides a initialization value for the @Mandant field of this entity item.</param>
		public VWProtokollDetailItem(int protokollnummer, int protokollKopfPosNummer, int protokollDetailPosNummer, short mandant)
			: base()
		{
			// Set required fields only...
			this.Protokollnummer = protokollnummer;
			// Protokollnummer, ProtokollKopfPosNummer, ProtokollDetailPosNummer and Mandant
			// together form the key; the parameter order here differs from the field declaration
			// order, with Mandant last.
			this.ProtokollKopfPosNummer = protokollKopfPosNummer;
			this.ProtokollDetailPosNummer = protokollDetailPosNummer;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="VWProtokollDetailItem"/> class by copying the specified entity item.
		/// </summary>
		/// <param name="source">The source entity item to be cloned (must not be null)</param>
		public VWProtokollDetailItem(VWProtokollDetailItem source)
			: base()
		{
			// No key field is reset, so the copy keeps all four key values and the Timestamp of
			// the source; the caller must change the key before saving the copy as a new row.
			this.Clone(source);
		}
		#endregion Constructors
		#region Field Properties

		/// <summary>
		/// Allows access to the property of database field @Protokollnummer.
		/// </summary>
		public int Protokollnummer
		{
			get
			{
				return GetInt32(ProtokollnummerFieldID); // Database data type: Int32
			}
			set
			{
				this[ProtokollnummerFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Mandant.
		/// </summary>
		public short Mandant
		{
			get
			{
				return GetInt16(MandantFieldID); // Database data type: Int16
			}
			set
			{
				this[MandantFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the property of database field @ProtokollKopfPosNummer.
		/// </summary>
		public int ProtokollKopfPosNummer
		{
			get
			{
				return GetInt32(ProtokollKopfPosNummerFieldID); // Database data type: Int32
			}
			set
			{
				this[ProtokollKopfPosNummerFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the property of database field @ProtokollDetailPosNummer.
		/// </summary>
		public int ProtokollDetailPosNummer
		{
			get
			{
				return GetInt32(ProtokollDetailPosNummerFieldID); // Database data type: Int32
			}
			set
			{
				this[ProtokollDetailPosNummerFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @BelID.
		/// </summary>
		public int? BelID
		{
			get
			{
				// Nullable: a log entry may be written without a document id, for example when a
				// run produced no document for this contract.
				return GetNullableInt32(BelIDFieldID); // Database data type: Int32
			}
			set
			{
				this[BelIDFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @BelID to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int BelIDValue
		{
			get
			{
				return GetInt32(BelIDFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @WdhVertragsNummer.
		/// </summary>
		public int? WdhVertragsNummer
		{
			get
			{
				return GetNullableInt32(WdhVertragsNummerFieldID); // Database data type: Int32
			}
			set
			{
				this[WdhVertragsNummerFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @WdhVertragsNummer to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int WdhVertragsNummerValue
		{
			get
			{
				return GetInt32(WdhVertragsNummerFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Kto.
		/// </summary>
		public string Kto
		{
			get
			{
				return GetNullableString(KtoFieldID); // Database data type: String
			}
			set
			{
				this[KtoFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Kto to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string KtoValue
		{
			get
			{
				return GetString(KtoFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Aussetzung.
		/// </summary>
		public short? Aussetzung
		{
			get
			{
				return GetNullableInt16(AussetzungFieldID); // Database data type: Int16
			}
			set
			{
				this[AussetzungFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Aussetzung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short AussetzungValue
		{
			get
			{
				return GetInt16(AussetzungFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Begruendung.
		/// </summary>
		public string Begruendung
		{
			get
			{
				return GetNullableString(BegruendungFieldID); // Database data type: String
			}
			set
			{
				this[BegruendungFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Begruendung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string BegruendungValue
		{
			get
			{
				return GetString(BegruendungFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @OffeneAussetzungen.
		/// </summary>
		public short? OffeneAussetzungen
		{
			get
			{
				return GetNullableInt16(OffeneAussetzungenFieldID); // Database data type: Int16
			}
			set
			{
				this[OffeneAussetzungenFieldID] = value; // Database data type: Int16
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @OffeneAussetzungen to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public short OffeneAussetzungenValue
		{
			get
			{
				return GetInt16(OffeneAussetzungenFieldID); // Database data type: Int16
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @AltLetzteAusfuehrung.
		/// </summary>
		public DateTime? AltLetzteAusfuehrung
		{
			get
			{
				// The Alt and Neu date pairs hold the execution dates before and after the run, so
				// both pairs must be written for the entry to show what the run changed.
				return GetNullableDateTime(AltLetzteAusfuehrungFieldID); // Database data type: DateTime
			}
			set
			{
				this[AltLetzteAusfuehrungFieldID] = value; // Database data type: DateTime
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @AltLetzteAusfuehrung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime AltLetzteAusfuehrungValue
		{
			get
			{
				// Non-nullable view for binding; it does not return null for an unset date, so
				// compare old and new execution dates through the nullable properties.
				return GetDateTime(AltLetzteAusfuehrungFieldID); // Database data type: DateTime
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @AltNaechstefaelligeAusfuehrung.
		/// </summary>
		public DateTime? AltNaechstefaelligeAusfuehrung
		{
			get
			{
				return GetNullableDateTime(AltNaechstefaelligeAusfuehrungFieldID); // Database data type: DateTime
			}
			set
			{
				this[AltNaechstefaelligeAusfuehrungFieldID] = value; // Database data type: DateTime
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @AltNaechstefaelligeAusfuehrung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime AltNaechstefaelligeAusfuehrungValue
		{
			get
			{
				return GetDateTime(AltNaechstefaelligeAusfuehrungFieldID); // Database data type: DateTime
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @NeuLetzteAusfuehrung.
		/// </summary>
		public DateTime? NeuLetzteAusfuehrung
		{
			get
			{
				return GetNullableDateTime(NeuLetzteAusfuehrungFieldID); // Database data type: DateTime
			}
			set
			{
				this[NeuLetzteAusfuehrungFieldID] = value; // Database data type: DateTime
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @NeuLetzteAusfuehrung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime NeuLetzteAusfuehrungValue
		{
			get
			{
				return GetDateTime(NeuLetzteAusfuehrungFieldID); // Database data type: DateTime
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @NeuNaechstefaelligeAusfuehrung.
		/// </summary>
		public DateTime? NeuNaechstefaelligeAusfuehrung
		{
			get
			{
				return GetNullableDateTime(NeuNaechstefaelligeAusfuehrungFieldID); // Database data type: DateTime
			}
			set
			{
				this[NeuNaechstefaelligeAusfuehrungFieldID] = value; // Database data type: DateTime
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @NeuNaechstefaelligeAusfuehrung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public DateTime NeuNaechstefaelligeAusfuehrungValue
		{
			get
			{
				return GetDateTime(NeuNaechstefaelligeAusfuehrungFieldID); // Database data type: DateTime
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @Wkz.
		/// </summary>
		public string Wkz
		{
			get
			{
				return GetNullableString(WkzFieldID); // Database data type: String
			}
			set
			{
				this[WkzFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @Wkz to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string WkzValue
		{
			get
			{
				return GetString(WkzFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @FehlerNummer.
		/// </summary>
		public int? FehlerNummer
		{
			get
			{
				// Nullable: an entry without an error leaves FehlerNummer null, which reads
				// differently from a stored 0 through FehlerNummerValue.
				return GetNullableInt32(FehlerNummerFieldID); // Database data type: Int32
			}
			set
			{
				this[FehlerNummerFieldID] = value; // Database data type: Int32
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @FehlerNummer to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public int FehlerNummerValue
		{
			get
			{
				// Non-nullable view for binding; an unset error number is not reported as null
				// here, so test for errors on FehlerNummer.
				return GetInt32(FehlerNummerFieldID); // Database data type: Int32
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @FehlerBeschreibung.
		/// </summary>
		public string FehlerBeschreibung
		{
			get
			{
				return GetNullableString(FehlerBeschreibungFieldID); // Database data type: String
			}
			set
			{
				this[FehlerBeschreibungFieldID] = value; // Database data type: String
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @FehlerBeschreibung to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public string FehlerBeschreibungValue
		{
			get
			{
				return GetString(FehlerBeschreibungFieldID); // Database data type: String
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @SteuerGesamtbetrag.
		/// </summary>
		public decimal? SteuerGesamtbetrag
		{
			get
			{
				// Nullable: an entry with no computed tax total keeps null here, which must not be
				// treated as a total of 0.
				return GetNullableDecimal(SteuerGesamtbetragFieldID); // Database data type: SqlDecimal
			}
			set
			{
				this[SteuerGesamtbetragFieldID] = value; // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @SteuerGesamtbetrag to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal SteuerGesamtbetragValue
		{
			get
			{
				return GetDecimal(SteuerGesamtbetragFieldID); // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Allows access to the nullable property of database field @BruttoGesamtbetrag.
		/// </summary>
		public decimal? BruttoGesamtbetrag
		{
			get
			{
				return GetNullableDecimal(BruttoGesamtbetragFieldID); // Database data type: SqlDecimal
			}
			set
			{
				this[BruttoGesamtbetragFieldID] = value; // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Used for automatic tool-based binding of database field @BruttoGesamtbetrag to user interface controls...
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public decimal BruttoGesamtbetragValue
		{
			get
			{
				return GetDecimal(BruttoGesamtbetragFieldID); // Database data type: SqlDecimal
			}
		}

		/// <summary>
		/// Allows access to the property of database field @Timestamp.
		/// </summary>
		[HiddenForDataBindingAttribute()]
		[Browsable(false)]
		public byte[] Timestamp
		{
			get
			{
				// Row version column, hidden from binding; it is expected to hold the value last
				// read from the store.
				return GetBytes(TimestampFieldID); // Database data type: Timestamp
			}
			set
			{
				this[TimestampFieldID] = value; // Database data type: Timestamp
			}
		}
		#endregion
		#region Specialised Methods

		/// <summary>
		/// Gets the type of the EntityItem contained by derived classes.
		/// </summary>
		public override Type EntityType
		{
			// Returns the concrete type so base-class code working through EntityItem can resolve
			// the matching table and fields.
			get { return typeof(VWProtokollDetailItem); }
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VWProtokollDetailItem"/> using the given property values.
		/// </summary>
		/// <param name="adapter">Database adapter providing access to the data source.</param>
		/// <param name="protokollnummer">Initial value assigned to the @Protokollnummer field of this entity item.</param>
		/// <param name="protokollKopfPosNummer">Initial value assigned to the @ProtokollKopfPosNummer field of this entity item.</param>
		/// <param name="protokollDetailPosNummer">Initial value assigned to the @ProtokollDetailPosNummer field of this entity item.</param>
		/// <param name="mandant">Initial value assigned to the @Mandant field of this entity item.</param>
		public static VWProtokollDetailItem Create(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollDetailPosNummer, short mandant)
		{
			// Sets only the four key fields and attaches the adapter; nothing is written to the
			// store here.
			return new VWProtokollDetailItem(protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant) { Adapter = adapter };
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VWProtokollDetailItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="protokollnummer">Retrieve value from field @Protokollnummer for the resulting entity item instance.</param>
		/// <param name="protokollKopfPosNummer">Retrieve value from field @ProtokollKopfPosNummer for the resulting entity item instance.</param>
		/// <param name="protokollDetailPosNummer">Retrieve value from field @ProtokollDetailPosNummer for the resulting entity item instance.</param>
		/// <param name="mandant">Retrieve value from field @Mandant for the resulting entity item instance.</param>
		public static VWProtokollDetailItem Fetch(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollDetailPosNummer, short mandant)
		{
			// Reads with uncommitted snapshot off, so only committed log entries are returned by
			// default.
			return Fetch(adapter, protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant, false);
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VWProtokollDetailItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="protokollnummer">Retrieve value from field @Protokollnummer for the resulting entity item instance.</param>
		/// <param name="protokollKopfPosNummer">Retrieve value from field @ProtokollKopfPosNummer for the resulting entity item instance.</param>
		/// <param name="protokollDetailPosNummer">Retrieve value from field @ProtokollDetailPosNummer for the resulting entity item instance.</param>
		/// <param name="mandant">Retrieve value from field @Mandant for the resulting entity item instance.</param>
		/// <param name="uncommittedSnapshot">Specifies whether the SELECT query should apply the READUNCOMMITTED hint to allow dirty reads.</param>
		public static VWProtokollDetailItem Fetch(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollDetailPosNummer, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList fetchParameters = new QueryParameterList();
			// When true, entries written by a run whose transaction is still open may be read and
			// may later be rolled back.
			fetchParameters.UncommittedSnapshot = uncommittedSnapshot;

			// All four key parts are added, so at most one detail entry of one log position
			// matches.
			fetchParameters.AddClauseParameter(ProtokollnummerFieldID, protokollnummer);
			fetchParameters.AddClauseParameter(ProtokollKopfPosNummerFieldID, protokollKopfPosNummer);
			fetchParameters.AddClauseParameter(ProtokollDetailPosNummerFieldID, protokollDetailPosNummer);
			fetchParameters.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, (QueryParameterList)fetchParameters);
		}

		/// <summary>
		/// Creates and initializes an instance of a <see cref="VWProtokollDetailItem"/> using the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="parameters">Specifies the selection parameters to get the entity item from the data store.</param>
		public static VWProtokollDetailItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			return adapter.Fetch<VWProtokollDetailItem>(parameters);
		}
		/// <summary>
		/// Tries to delete an existing database record having the specified key values.
		/// </summary>
		/// <param name="adapter">The adapter that is used to access the data store.</param>
		/// <param name="protokollnummer">The value to be used to search database field @Protokollnummer in the data store.</param>
		/// <param name="protokollKopfPosNummer">The value to be used to search database field @ProtokollKopfPosNummer in the data store.</param>
		/// <param name="protokollDetailPosNummer">The value to be used to search database field @ProtokollDetailPosNummer in the data store.</param>
		/// <param name="mandant">The value to be used to search database field @Mandant in the data store.</param>
		public static bool Delete(IEntityAdapter adapter, int protokollnummer, int protokollKopfPosNummer, int protokollDetailPosNummer, short mandant)
		{
			// Only the four key fields are set, which is enough to address the detail entry to
			// delete.
			VWProtokollDetailItem item = new VWProtokollDetailItem(protokollnummer, protokollKopfPosNummer, protokollDetailPosNummer, mandant);
			// Returns false instead of throwing when the delete does not succeed, for example when
			// the entry does not exist.
			return adapter.TryDelete(item).IsSucceeded;
		}

		/// <summary>
		/// Updates all specialized constrained columns of this class.
		/// </summary>
		/// <param name="childEntity">The single entity which has been updated previously.</param>
		protected override void UpdateConstrainedData(IEntityItem childEntity)
		{
		}
		#endregion Specialised Methods
	}
}

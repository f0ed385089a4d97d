using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	///  Container, in dem die Sepa-Mandat Versionen aufbewahrt werden
	/// </summary>
	[Serializable]
	public class SepaLsMandatVersionItem : EntityItem
	{
		/// <summary>
		///  Konstante für den Namen der Spalte: id
		/// </summary>
		public const string idFieldID = "id";
		/// <summary>
		///  Konstante für den Namen der Spalte: Mandant
		/// </summary>
		public const string MandantFieldID = "Mandant";
		/// <summary>
		///  Konstante für den Namen der Spalte: MandatId
		/// </summary>
		public const string MandatIdFieldID = "MandatId";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorName
		/// </summary>
		public const string DebitorNameFieldID = "DebitorName";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorName2
		/// </summary>
		public const string DebitorName2FieldID = "DebitorName2";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorKostenTraeger
		/// </summary>
		public const string DebitorKostenTraegerFieldID = "DebitorKostenTraeger";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorIBAN
		/// </summary>
		public const string DebitorIBANFieldID = "DebitorIBAN";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorBIC
		/// </summary>
		public const string DebitorBICFieldID = "DebitorBIC";
		/// <summary>
		///  Konstante für den Namen der Spalte: UCI
		/// </summary>
		public const string UCIFieldID = "UCI";
		/// <summary>
		///  Konstante für den Namen der Spalte: MandatsNummer
		/// </summary>
		public const string MandatsNummerFieldID = "MandatsNummer";
		/// <summary>
		///  Konstante für den Namen der Spalte: Aktuell
		/// </summary>
		public const string AktuellFieldID = "Aktuell";
		/// <summary>
		///  Konstante für den Namen der Spalte: ErstelltAm
		/// </summary>
		public const string ErstelltAmFieldID = "ErstelltAm";
		/// <summary>
		///  Konstante für den Namen der Spalte: GueltigBis
		/// </summary>
		public const string GueltigBisFieldID = "GueltigBis";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorStrasse
		/// </summary>
		public const string DebitorStrasseFieldID = "DebitorStrasse";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorPlz
		/// </summary>
		public const string DebitorPlzFieldID = "DebitorPlz";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorOrt
		/// </summary>
		public const string DebitorOrtFieldID = "DebitorOrt";
		/// <summary>
		///  Konstante für den Namen der Spalte: DebitorLand
		/// </summary>
		public const string DebitorLandFieldID = "DebitorLand";
		/// <summary>
		///  Konstante für den Namen der Spalte: CreditorName
		/// </summary>
		public const string CreditorNameFieldID = "CreditorName";
		/// <summary>
		///  Konstante für den Namen der Spalte: OriginalVersionId
		/// </summary>
		public const string OriginalVersionIdFieldID = "OriginalVersionId";
		/// <summary>
		///  Konstante für den Namen der Spalte: OriginalVersionState
		/// </summary>
		public const string OriginalVersionStateFieldID = "OriginalVersionState";
		/// <summary>
		///  Konstante für den Namen der Spalte: CreditorName2
		/// </summary>
		public const string CreditorName2FieldID = "CreditorName2";
		/// <summary>
		///  Konstante für den Namen der Spalte: Timestamp
		/// </summary>
		public const string TimestampFieldID = "Timestamp";

		/// <summary>
		///  Default Constructor
		/// </summary>
		public SepaLsMandatVersionItem()
		{
		}

		/// <summary>
		///  Constructor for initializing primary key and identities
		/// </summary>
		/// <remarks>
		///  This method is intended for creation of a new item that
		///  contains references to item with identity.
		/// </remarks>
		public SepaLsMandatVersionItem(int id, short mandant) 
		{
			// The id and Mandant pair is the key that the Fetch, Delete and FindItem methods of
			// this class look a record up by, so both are set here and nothing else.
			this.Id = id;
			this.Mandant = mandant;
		}

		/// <summary>
		///  Copy Constructor (internal use)
		/// </summary>
		/// <remarks>
		///  This method is intended for internal use only. Avoid
		///  using of this method in the business logic.
		/// </remarks>
		public SepaLsMandatVersionItem(SepaLsMandatVersionItem source)
		{
			// Clone copies every column from the source, the id included; the next line then
			// clears it.
			this.Clone(source);
			// The copy is given id 0 so it is not taken for the source record; without this it
			// would carry the source's key. The Mandant value copied from the source stays as it
			// was.
			this.Id = 0;
		}

		/// <summary>
		///  Spalte: id
		/// </summary>
		/// <remarks>
		///  Database type: int, Not Null.
		///  Ansteuerung der Zeile in der Liste Sepa-LS-Mandate per Remoting
		/// </remarks>
		public int Id 
		{
			// The column constant is "id" in lower case, while the other two entities use "Id".
			// Any literal written for this class has to match that spelling exactly, as FindItem
			// does.
			get { return this.GetInt32(SepaLsMandatVersionItem.idFieldID); }
			set { this[idFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Mandant
		/// </summary>
		/// <remarks>
		///  Database type: smallint, Not Null.
		///  Mandant
		/// </remarks>
		public short Mandant 
		{
			get { return this.GetInt16(SepaLsMandatVersionItem.MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		///  Spalte: MandatId
		/// </summary>
		/// <remarks>
		///  Database type: int, Can be null.
		///  Referenz auf die Datensätze in SepaLsMandatVersion
		/// </remarks>
		public int? MandatId 
		{
			// Null here means no MandatId is stored. MandatIdValue reads the same column through
			// the non-nullable getter.
			get { return this.GetNullableInt32(SepaLsMandatVersionItem.MandatIdFieldID); }
			set { this[MandatIdFieldID] = value; }
		}

		/// <summary>
		///  Spalte: MandatId
		/// </summary>
		/// <remarks>
		///  Database type: int, Not Null.
		///  Referenz auf die Datensätze in SepaLsMandatVersion
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int MandatIdValue 
		{
			// This reads the same column as MandatId through GetInt32. Use it only once MandatId
			// is known to hold a value, because what GetInt32 returns for a null column is decided
			// in the base class.
			get { return this.GetInt32(SepaLsMandatVersionItem.MandatIdFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorName
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Debitor Name
		/// </remarks>
		public string DebitorName 
		{
			// Returns null when the column is empty. DebitorNameValue reads the same column
			// through GetString.
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorNameFieldID); }
			set { this[DebitorNameFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorName
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Debitor Name
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorNameValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorNameFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorName2
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Debitor Name Zusatzzeile
		/// </remarks>
		public string DebitorName2 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorName2FieldID); }
			set { this[DebitorName2FieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorName2
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Debitor Name Zusatzzeile
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorName2Value 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorName2FieldID); }
		}

		/// <summary>
		///  Spalte: DebitorKostenTraeger
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(70), Can be null.
		///  Kostenträger des Debitors
		/// </remarks>
		public string DebitorKostenTraeger 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorKostenTraegerFieldID); }
			set { this[DebitorKostenTraegerFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorKostenTraeger
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(70), Can be null.
		///  Kostenträger des Debitors
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorKostenTraegerValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorKostenTraegerFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorIBAN
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(34), Can be null.
		///  IBAN
		/// </remarks>
		public string DebitorIBAN 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorIBANFieldID); }
			set { this[DebitorIBANFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorIBAN
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(34), Can be null.
		///  IBAN
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorIBANValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorIBANFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorBIC
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(11), Can be null.
		///  BIC
		/// </remarks>
		public string DebitorBIC 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorBICFieldID); }
			set { this[DebitorBICFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorBIC
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(11), Can be null.
		///  BIC
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorBICValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorBICFieldID); }
		}

		/// <summary>
		///  Spalte: UCI
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(35), Can be null.
		///  Unique Creditor Identity
		/// </remarks>
		public string UCI 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.UCIFieldID); }
			set { this[UCIFieldID] = value; }
		}

		/// <summary>
		///  Spalte: UCI
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(35), Can be null.
		///  Unique Creditor Identity
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string UCIValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.UCIFieldID); }
		}

		/// <summary>
		///  Spalte: MandatsNummer
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(35), Can be null.
		///  MandatsNummer wird bei der Erzeugung abgeleitet
		/// </remarks>
		public string MandatsNummer 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.MandatsNummerFieldID); }
			set { this[MandatsNummerFieldID] = value; }
		}

		/// <summary>
		///  Spalte: MandatsNummer
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(35), Can be null.
		///  MandatsNummer wird bei der Erzeugung abgeleitet
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string MandatsNummerValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.MandatsNummerFieldID); }
		}

		/// <summary>
		///  Spalte: Aktuell
		/// </summary>
		/// <remarks>
		///  Database type: smallint, Can be null.
		///  Wert gibt  an, welches Mandat die letzte Version ist.
		/// </remarks>
		public short? Aktuell 
		{
			// Aktuell is a nullable smallint that marks which version of a mandate is the current
			// one. Readers should handle null, and should not assume only 0 and 1 occur, since the
			// shown code sets no range.
			get { return this.GetNullableInt16(SepaLsMandatVersionItem.AktuellFieldID); }
			set { this[AktuellFieldID] = value; }
		}

		/// <summary>
		///  Spalte: Aktuell
		/// </summary>
		/// <remarks>
		///  Database type: smallint, Can be null.
		///  Wert gibt  an, welches Mandat die letzte Version ist.
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public short AktuellValue 
		{
			// AktuellValue uses GetInt16 on a nullable column, so check Aktuell for null first.
			get { return this.GetInt16(SepaLsMandatVersionItem.AktuellFieldID); }
		}

		/// <summary>
		///  Spalte: ErstelltAm
		/// </summary>
		/// <remarks>
		///  Database type: datetime, Can be null.
		///  AuswahlBeginn wird bei der Erzeugung abgeleitet
		/// </remarks>
		public DateTime? ErstelltAm 
		{
			get { return this.GetNullableDateTime(SepaLsMandatVersionItem.ErstelltAmFieldID); }
			set { this[ErstelltAmFieldID] = value; }
		}

		/// <summary>
		///  Spalte: ErstelltAm
		/// </summary>
		/// <remarks>
		///  Database type: datetime, Can be null.
		///  AuswahlBeginn wird bei der Erzeugung abgeleitet
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime ErstelltAmValue 
		{
			// This reads ErstelltAm through GetDateTime on a nullable column, so check ErstelltAm
			// first.
			get { return this.GetDateTime(SepaLsMandatVersionItem.ErstelltAmFieldID); }
		}

		/// <summary>
		///  Spalte: GueltigBis
		/// </summary>
		/// <remarks>
		///  Database type: datetime, Can be null.
		///  AuswahlEnde wird bei der Erzeugung abgeleitet
		/// </remarks>
		public DateTime? GueltigBis 
		{
			get { return this.GetNullableDateTime(SepaLsMandatVersionItem.GueltigBisFieldID); }
			set { this[GueltigBisFieldID] = value; }
		}

		/// <summary>
		///  Spalte: GueltigBis
		/// </summary>
		/// <remarks>
		///  Database type: datetime, Can be null.
		///  AuswahlEnde wird bei der Erzeugung abgeleitet
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public DateTime GueltigBisValue 
		{
			// This reads GueltigBis through GetDateTime on a nullable column, so check GueltigBis
			// first.
			get { return this.GetDateTime(SepaLsMandatVersionItem.GueltigBisFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorStrasse
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(70), Can be null.
		///  Debitor Strasse
		/// </remarks>
		public string DebitorStrasse 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorStrasseFieldID); }
			set { this[DebitorStrasseFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorStrasse
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(70), Can be null.
		///  Debitor Strasse
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorStrasseValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorStrasseFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorPlz
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(16), Can be null.
		///  Debitor Plz
		/// </remarks>
		public string DebitorPlz 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorPlzFieldID); }
			set { this[DebitorPlzFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorPlz
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(16), Can be null.
		///  Debitor Plz
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorPlzValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorPlzFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorOrt
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(70), Can be null.
		///  Debitor Ort
		/// </remarks>
		public string DebitorOrt 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorOrtFieldID); }
			set { this[DebitorOrtFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorOrt
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(70), Can be null.
		///  Debitor Ort
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorOrtValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorOrtFieldID); }
		}

		/// <summary>
		///  Spalte: DebitorLand
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(3), Can be null.
		///  Debitor Land
		/// </remarks>
		public string DebitorLand 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.DebitorLandFieldID); }
			set { this[DebitorLandFieldID] = value; }
		}

		/// <summary>
		///  Spalte: DebitorLand
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(3), Can be null.
		///  Debitor Land
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string DebitorLandValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.DebitorLandFieldID); }
		}

		/// <summary>
		///  Spalte: CreditorName
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Creditor Name
		/// </remarks>
		public string CreditorName 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.CreditorNameFieldID); }
			set { this[CreditorNameFieldID] = value; }
		}

		/// <summary>
		///  Spalte: CreditorName
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Creditor Name
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string CreditorNameValue 
		{
			get { return this.GetString(SepaLsMandatVersionItem.CreditorNameFieldID); }
		}

		/// <summary>
		///  Spalte: OriginalVersionId
		/// </summary>
		/// <remarks>
		///  Database type: int, Can be null.
		///  Referenz auf Idab der Originalversion
		/// </remarks>
		public int? OriginalVersionId 
		{
			// OriginalVersionId points back to the version this record was derived from. Null
			// means no original is recorded.
			get { return this.GetNullableInt32(SepaLsMandatVersionItem.OriginalVersionIdFieldID); }
			set { this[OriginalVersionIdFieldID] = value; }
		}

		/// <summary>
		///  Spalte: OriginalVersionId
		/// </summary>
		/// <remarks>
		///  Database type: int, Can be null.
		///  Referenz auf Idab der Originalversion
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int OriginalVersionIdValue 
		{
			// This reads the nullable column through GetInt32, so check OriginalVersionId for null
			// first.
			get { return this.GetInt32(SepaLsMandatVersionItem.OriginalVersionIdFieldID); }
		}

		/// <summary>
		///  Spalte: OriginalVersionState
		/// </summary>
		/// <remarks>
		///  Database type: int, Can be null.
		///  Zustand der Orgiginalversion vor der Änderung.
		/// </remarks>
		public int? OriginalVersionState 
		{
			get { return this.GetNullableInt32(SepaLsMandatVersionItem.OriginalVersionStateFieldID); }
			set { this[OriginalVersionStateFieldID] = value; }
		}

		/// <summary>
		///  Spalte: OriginalVersionState
		/// </summary>
		/// <remarks>
		///  Database type: int, Can be null.
		///  Zustand der Orgiginalversion vor der Änderung.
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public int OriginalVersionStateValue 
		{
			// This reads the nullable column through GetInt32, so check OriginalVersionState for
			// null first.
			get { return this.GetInt32(SepaLsMandatVersionItem.OriginalVersionStateFieldID); }
		}

		/// <summary>
		///  Spalte: CreditorName2
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Creditor Name Zusatzzeile
		/// </remarks>
		public string CreditorName2 
		{
			get { return this.GetNullableString(SepaLsMandatVersionItem.CreditorName2FieldID); }
			set { this[CreditorName2FieldID] = value; }
		}

		/// <summary>
		///  Spalte: CreditorName2
		/// </summary>
		/// <remarks>
		///  Database type: nvarchar(140), Can be null.
		///  Creditor Name Zusatzzeile
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public string CreditorName2Value 
		{
			get { return this.GetString(SepaLsMandatVersionItem.CreditorName2FieldID); }
		}

		/// <summary>
		///  Spalte: Timestamp
		/// </summary>
		/// <remarks>
		///  Database type: timestamp, Not Null.
		///  Dieses Feld darf ausschliesslich von der Datenbank
		///  verändert bzw. verwendet werden!
		/// </remarks>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable(false)]
		public byte[] Timestamp 
		{
			// The database sets this row version. It is kept on the item so the adapter can send
			// it back with updates and deletes. Callers should leave it as loaded.
			get { return this.GetBytes(SepaLsMandatVersionItem.TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}

		/// <summary>
		///  Eigenschaft: EntityType
		/// </summary>
		/// <remarks>
		///  Dieses Attribut enthält den Typ des Business
		///  Entities, das von diesem impliziten Datensatz
		///  verarbeitet wird. 
		///  Der Wert dieser Eigenschaft wird vom OfficeLine-Data
		///  Anbieter intern verwendet, um den Datenaustausch mit
		///  der Datenbank zu kontrollieren.
		/// </remarks>
		public override System.Type EntityType
		{
			get
			{
				// The data adapter uses this type to map the item to its table. It must stay the
				// item class itself.
				return typeof(SepaLsMandatVersionItem);
			}
		}

		/// <summary>
		///  Erzeugen einer neue Instanz
		/// </summary>
		public static SepaLsMandatVersionItem Create(IEntityAdapter adapter, int id, short mandant)
		{
			// The Adapter is set on the new item so later save and delete calls go through the
			// same adapter. Nothing is read from the database here.
			return new SepaLsMandatVersionItem(id, mandant){Adapter = adapter};
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepaLsMandatVersionItem Fetch(
			IEntityAdapter adapter, 
			int id, 
			short mandant)
		{ 
			// This overload reads committed data only: uncommittedSnapshot is false.
			return Fetch(
				adapter, 
				id, 
				mandant, 
				false);
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepaLsMandatVersionItem Fetch(
			IEntityAdapter adapter, 
			int id, 
			short mandant, 
			bool uncommittedSnapshot)
		{ 
			QueryParameterList parameters = new QueryParameterList();
			// True lets the read see rows that other transactions have not yet committed.
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// These clause parameters use the field constants, so the names match the column
			// spelling exactly ("id" in lower case).
			parameters.AddClauseParameter(idFieldID, id);
			parameters.AddClauseParameter(MandantFieldID, mandant);
			return SepaLsMandatVersionItem.Fetch(
				adapter, 
				parameters);
		}

		/// <summary>
		///  Holt die vorhanden Instanz aus der Datenbank
		/// </summary>
		public static SepaLsMandatVersionItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// Whether a missing row gives back null or throws is decided by the adapter.
			return adapter.Fetch<SepaLsMandatVersionItem>(parameters);
		}

		/// <summary>
		///  Löscht die Instanz aus der Datenbank
		/// </summary>
		/// <returns>
		///  Ein Wert der angibt, ob der Löschvorgang erfolgreich war
		/// </returns>
		public static bool Delete(IEntityAdapter adapter, int id, short mandant)
		{
			// A bare key-only item is enough for the delete: only id and Mandant are set. No
			// Timestamp is loaded, so the delete does not compare row versions.
			SepaLsMandatVersionItem entity = new SepaLsMandatVersionItem( 
			id, mandant);
			// The result of TryDelete is reduced to true or false. Failure details are dropped, so
			// callers cannot tell a missing row from an error.
			return adapter.TryDelete(entity).IsSucceeded;
		}

		/// <summary>
		///  Hook method for additional operations after mandant record creation
		/// </summary>
		/// <remarks>
		///  This method enables you to maintain a reference in this
		///  implicit record (resulting from creation of 1:1 relation
		///  record), to its parent record.
		///
		///  This method will be invoked when objectAssignmentRequired
		///  parameter has been specified as true.
		/// </remarks>
		protected override void UpdateConstrainedData (IEntityItem childEntity)
		{


		}
	}
	
	/// <summary>
	///  Container, in dem die Sepa-Mandat Versionen aufbewahrt werden
	/// </summary>
	[Serializable]
	public class SepaLsMandatVersionSet : EntitySet<SepaLsMandatVersionItem>
	{
		/// <summary>
		///  Default constructor
		/// </summary>
		public SepaLsMandatVersionSet()
		{
		}

		/// <summary>
		///  Property: EntityType
		/// </summary>
		/// <remarks>
		///  This property is intended for internal use only. Avoid
		///  using of this property in the business logic.
		/// </remarks>
		/// <value>
		///  Represents type of entity.
		/// </value>
		public override System.Type EntityType
		{
			get
			{
				// The set reports the item type, not its own type, so the adapter builds
				// SepaLsMandatVersionItem rows.
				return typeof(SepaLsMandatVersionItem);
			}
		}

		/// <summary>
		///  Holt die Liste aus der Datenbank
		/// </summary>
		public static SepaLsMandatVersionSet Fetch(IEntityAdapter adapter, short mandant)
		{
			return Fetch(
				adapter,
				mandant,
				false);
		}

		/// <summary>
		///  Holt eine Liste aus der Datenbank
		/// </summary>
		public static SepaLsMandatVersionSet Fetch(IEntityAdapter adapter, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// This uses the literal "Mandant" instead of MandantFieldID. If the constant is
			// renamed, this string must change with it.
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(
				adapter,
				parameters);
		}

		/// <summary>
		///  Holt die neue Liste aus der Datenbank
		/// </summary>
		/// <remarks>
		///  Diese Methode kapselt die erforderlichen Aufrufe des
		///  Adapters. Die Methode erzeugt eine neue Instanz der
		///  Liste, belädt sie mit den angegebenen Parametern und
		///  liefert sie zurück.
		/// </remarks>
		public static SepaLsMandatVersionSet Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// The adapter creates and fills the set. Whether no matching rows gives an empty set
			// or null is decided by the adapter.
			return adapter.Fetch<SepaLsMandatVersionSet>(parameters);
		}

		/// <summary>
		///  Sucht nach einem Listenelement
		/// </summary>
		/// <remarks>
		///  ACHTUNG: Beim Einsatz dieser Methode wird die gesamte
		///  Liste auf dem Client geladen und auf Gleichheit geprüft.
		///  In einer Clusterumgebung sollten Sie diese Methode nur bei
		///  sehr kleinen Listen einsetzen und ansonsten auf einen
		///  anderen Methode (C1/O2) ausweichen. Ohnehin gilt, dass mit
		///  dieser Methode ausschließlich neue, lokale (nicht gespeicherte!)
		///  Listenelemente gesucht werden, welche somit nicht mit den auf
		///  dem Server geladenen Daten kollidieren.
		/// </remarks>
		public SepaLsMandatVersionItem FindItem(int id, short mandant)
		{
			Renlarex.Core.ComponentModel.PredicatePropertyCollection predicates = new Renlarex.Core.ComponentModel.PredicatePropertyCollection();
			// The literal "id" must keep the lower-case spelling of idFieldID to match the
			// property filter. FindItem searches only the items already loaded in this set; it
			// sends no query to the database.
			predicates.AddEquals("id", id);
			predicates.AddEquals("Mandant", mandant);
			
			// Returns the first match only. Duplicates that have not been saved yet are not
			// reported.
			return this.FindFirst(predicates);
		}
		
		/// <summary>
		///  Holt die Liste aus der Datenbank
		/// </summary>
		public static SepaLsMandatVersionSet Fetch(IEntityAdapter adapter, int mandatId, short mandant, bool uncommittedSnapshot)
		{
			// This overload loads every version row of one mandate, matched by MandatId and
			// Mandant. There is no overload without uncommittedSnapshot, so callers must always
			// choose the isolation.
			QueryParameterList parameters = new QueryParameterList();
			parameters.UncommittedSnapshot = uncommittedSnapshot;
			// Filtering by MandatId alone would mix companies: Mandant is added to the filter as
			// well.
			parameters.AddClauseParameter("MandatId", mandatId);
			parameters.AddClauseParameter("Mandant", mandant);
			
			return Fetch(
				adapter,
				parameters);
		}
	}
}

using System;
using System.ComponentModel;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main 
{
	/// <summary>
	/// Stores data of a single entity row.
	/// </summary>
	[Serializable]
	public class VKBelegeItem : EntityItem 
	{

#region "ItemId-Index"
		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> PI, Mandant asc, BelegID asc
		/// </summary>
		public const string BelIDFieldID = "BelID";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string MandantFieldID = "Mandant";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 12 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(12)
		/// <br /><c>Size:</c> 12 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BelegkennzeichenFieldID = "Belegkennzeichen";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 10 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(10)
		/// <br /><c>Size:</c> 10 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BelegartFieldID = "Belegart";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BelegjahrFieldID = "Belegjahr";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Bel_Nr 1, Mandant asc, Belegkennzeichen asc, Belegart asc, Belegjahr asc, Belegnummer asc, BelegID asc
		/// </summary>
		public const string BelegnummerFieldID = "Belegnummer";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> IDX_VKBelege_Matchcode 1, Mandant asc, Matchcode asc
		/// </summary>
		public const string MatchcodeFieldID = "Matchcode";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> IDX_VKBelege_Perioden-Index 1, Mandant asc, Periode asc, BelegID asc
		/// </summary>
		public const string PeriodeFieldID = "Periode";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BelegstatusFieldID = "Belegstatus";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Empfaenger, Mandant asc, Belegart asc, Interessent asc, A0AdressNr asc, BelegID asc
		/// </summary>
		public const string InteressentFieldID = "Interessent";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Empfaenger, Mandant asc, Belegart asc, Interessent asc, A0AdressNr asc, BelegID asc
		/// </summary>
		public const string A0AdressNrFieldID = "A0AdressNr";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 80 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(80)
		/// <br /><c>Size:</c> 80 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0EmpfaengerFieldID = "A0Empfaenger";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0AnredeFieldID = "A0Anrede";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0Name1FieldID = "A0Name1";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0Name2FieldID = "A0Name2";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0ZusatzFieldID = "A0Zusatz";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0AnsprechpartnerIDFieldID = "A0AnsprechpartnerID";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0AnsprechpartnerFieldID = "A0Ansprechpartner";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0EinmalkundeFieldID = "A0Einmalkunde";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0EinmalkundeAdrNrFieldID = "A0EinmalkundeAdrNr";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0MatchcodeFieldID = "A0Matchcode";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0StrasseFieldID = "A0Strasse";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 12 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(12)
		/// <br /><c>Size:</c> 12 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0LandFieldID = "A0Land";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 10 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(10)
		/// <br /><c>Size:</c> 10 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0PLZFieldID = "A0PLZ";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A0OrtFieldID = "A0Ort";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Lieferant, Mandant asc, Belegart asc, A1AdressNr asc, BelegID asc
		/// </summary>
		public const string A1AdressNrFieldID = "A1AdressNr";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1AnredeFieldID = "A1Anrede";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1Name1FieldID = "A1Name1";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1Name2FieldID = "A1Name2";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1ZusatzFieldID = "A1Zusatz";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1AnsprechpartnerIDFieldID = "A1AnsprechpartnerID";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1AnsprechpartnerFieldID = "A1Ansprechpartner";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1StrasseFieldID = "A1Strasse";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 12 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(12)
		/// <br /><c>Size:</c> 12 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1LandFieldID = "A1Land";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 10 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(10)
		/// <br /><c>Size:</c> 10 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1PLZFieldID = "A1PLZ";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1OrtFieldID = "A1Ort";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KundengruppeFieldID = "Kundengruppe";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string PreiskennzeichenFieldID = "Preiskennzeichen";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RechnungsempfaengerFieldID = "Rechnungsempfaenger";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RechnungAnsprechpartnerIDFieldID = "RechnungAnsprechpartnerID";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2AnsprechpartnerFieldID = "A2Ansprechpartner";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string LieferwocheFieldID = "Lieferwoche";

		/// <summary>
		/// <c>Expression type:</c> datetime
		/// <br /><c>Format:</c> Datum und Zeit
		/// <br /><c>XML data type:</c> dateTime
		/// <br /><c>Database datatype:</c> datetime
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string LieferterminFieldID = "Liefertermin";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 10 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(10)
		/// <br /><c>Size:</c> 10 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string TourFieldID = "Tour";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 3 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(3)
		/// <br /><c>Size:</c> 3 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WKzFieldID = "WKz";

		/// <summary>
		/// <c>Expression type:</c> double
		/// <br /><c>Format:</c> Fließkommazahl mit 8 Byte
		/// <br /><c>XML data type:</c> double
		/// <br /><c>Database datatype:</c> float
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WKzKursFwFieldID = "WKzKursFw";

		/// <summary>
		/// <c>Expression type:</c> datetime
		/// <br /><c>Format:</c> Datum und Zeit
		/// <br /><c>XML data type:</c> dateTime
		/// <br /><c>Database datatype:</c> datetime
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Bel_Datum 1, Mandant asc, Belegdatum asc, BelegID asc
		/// </summary>
		public const string BelegdatumFieldID = "Belegdatum";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BearbeiterFieldID = "Bearbeiter";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string VersandFieldID = "Versand";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabatt1FieldID = "Rabatt1";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabattbetrag1FieldID = "Rabattbetrag1";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabattbasis1FieldID = "Rabattbasis1";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RabattAbsolut1FieldID = "RabattAbsolut1";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabatttext1FieldID = "Rabatttext1";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabatt2FieldID = "Rabatt2";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabattbetrag2FieldID = "Rabattbetrag2";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabattbasis2FieldID = "Rabattbasis2";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RabattAbsolut2FieldID = "RabattAbsolut2";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabatttext2FieldID = "Rabatttext2";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabatt3FieldID = "Rabatt3";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabattbetrag3FieldID = "Rabattbetrag3";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabattbasis3FieldID = "Rabattbasis3";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RabattAbsolut3FieldID = "RabattAbsolut3";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string Rabatttext3FieldID = "Rabatttext3";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 255 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(255)
		/// <br /><c>Size:</c> 255 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KopftextFieldID = "Kopftext";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Binärobjektdaten bis 2147483647 Bytes
		/// <br /><c>XML data type:</c> base64Binary
		/// <br /><c>Database datatype:</c> image
		/// <br /><c>Size:</c> 2147483647 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KopftextHTMLFieldID = "KopftextHTML";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Binärobjektdaten bis 2147483647 Bytes
		/// <br /><c>XML data type:</c> base64Binary
		/// <br /><c>Database datatype:</c> image
		/// <br /><c>Size:</c> 2147483647 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KopftextRTFFieldID = "KopftextRTF";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 4000 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(4000)
		/// <br /><c>Size:</c> 4000 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string FusstextFieldID = "Fusstext";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Binärobjektdaten bis 2147483647 Bytes
		/// <br /><c>XML data type:</c> base64Binary
		/// <br /><c>Database datatype:</c> image
		/// <br /><c>Size:</c> 2147483647 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string FusstextHTMLFieldID = "FusstextHTML";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 4000 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(4000)
		/// <br /><c>Size:</c> 4000 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string FusstextRTFFieldID = "FusstextRTF";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 5 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(5)
		/// <br /><c>Size:</c> 5 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string VertreterFieldID = "Vertreter";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ProvisionsfaehigFieldID = "Provisionsfaehig";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ProvisionFieldID = "Provision";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ProvisionssatzFieldID = "Provisionssatz";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ProvisionUmsatzbezogenFieldID = "ProvisionUmsatzbezogen";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ProvisionsgruppeFieldID = "Provisionsgruppe";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KostenstelleFieldID = "Kostenstelle";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KostentraegerFieldID = "Kostentraeger";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RechnungskreisFieldID = "Rechnungskreis";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 6 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(6)
		/// <br /><c>Size:</c> 6 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string FormularvarianteFieldID = "Formularvariante";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 3 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(3)
		/// <br /><c>Size:</c> 3 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string SpracheFieldID = "Sprache";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ErloescodeFieldID = "Erloescode";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string AuswertungskennzeichenFieldID = "Auswertungskennzeichen";

		/// <summary>
		/// <c>Expression type:</c> datetime
		/// <br /><c>Format:</c> Datum und Zeit
		/// <br /><c>XML data type:</c> dateTime
		/// <br /><c>Database datatype:</c> datetime
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string GueltigkeitsdauerFieldID = "Gueltigkeitsdauer";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ReferenzBelIDFieldID = "ReferenzBelID";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ReferenzSteuerPeriodeFieldID = "ReferenzSteuerPeriode";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ReferenznummerFieldID = "Referenznummer";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ReferenzzeichenFieldID = "Referenzzeichen";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ZWInternEWFieldID = "ZWInternEW";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ZwischensummeFieldID = "Zwischensumme";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string NettobetragFieldID = "Nettobetrag";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string NettobetragEWFieldID = "NettobetragEW";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string SteuerbetragFieldID = "Steuerbetrag";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BruttobetragFieldID = "Bruttobetrag";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BruttobetragEWFieldID = "BruttobetragEW";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string GewichtFieldID = "Gewicht";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BesteuerungFieldID = "Besteuerung";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 3 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(3)
		/// <br /><c>Size:</c> 3 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string EULandFieldID = "EULand";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string EUUStIDFieldID = "EUUStID";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A1BesteuerungFieldID = "A1Besteuerung";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string LagerJobIDFieldID = "LagerJobID";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string DruckprozessFieldID = "Druckprozess";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 4000 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(4000)
		/// <br /><c>Size:</c> 4000 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string MemoFieldID = "Memo";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Fibu-Tan 1, FibuTan asc
		/// </summary>
		public const string FibuTanFieldID = "FibuTan";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Bel_Journal 1, Mandant asc, Journal asc, BelegID asc
		/// </summary>
		public const string JournalFieldID = "Journal";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string StatusFieldID = "Status";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string StatusBearbeiterFieldID = "StatusBearbeiter";

		/// <summary>
		/// <c>Expression type:</c> datetime
		/// <br /><c>Format:</c> Datum und Zeit
		/// <br /><c>XML data type:</c> dateTime
		/// <br /><c>Database datatype:</c> datetime
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string StatusDatumFieldID = "StatusDatum";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string StatusSperreFieldID = "StatusSperre";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string StatusStatistikFieldID = "StatusStatistik";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string StatusStatistiklaufFieldID = "StatusStatistiklauf";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string SammelrechnungSperreFieldID = "SammelrechnungSperre";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string LieferbedingungFieldID = "Lieferbedingung";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string VerkehrszweigFieldID = "Verkehrszweig";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string GeschaeftsartFieldID = "Geschaeftsart";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Fibu-Tan WE 1, Mandant asc, FibuTanWE asc
		/// </summary>
		public const string FibuTanWEFieldID = "FibuTanWE";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Fibu-Tan WE 1, Mandant asc, FibuTanWE asc
		/// </summary>
		public const string FibuTanWBFieldID = "FibuTanWB";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ZessionFieldID = "Zession";

		/// <summary>
		/// <c>Expression type:</c> datetime
		/// <br /><c>Format:</c> Datum und Zeit
		/// <br /><c>XML data type:</c> dateTime
		/// <br /><c>Database datatype:</c> datetime
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ZessionDatumFieldID = "ZessionDatum";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ZessionarFieldID = "Zessionar";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BelegHerkunftFieldID = "BelegHerkunft";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Fibu-Tan Var 1, Mandant asc, FibuTanVar asc
		/// </summary>
		public const string FibuTanVARFieldID = "FibuTanVAR";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Fibu-Tan Var 2 1, Mandant asc, FibuTanVar2 asc, BelegID asc
		/// </summary>
		public const string FibuTanVAR2FieldID = "FibuTanVAR2";

		/// <summary>
		/// <c>Expression type:</c> datetime
		/// <br /><c>Format:</c> Datum und Zeit
		/// <br /><c>XML data type:</c> dateTime
		/// <br /><c>Database datatype:</c> datetime
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ProjektinfoBisFieldID = "ProjektinfoBis";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string ZwischensummeOhneAZFieldID = "ZwischensummeOhneAZ";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string SaveStatusFieldID = "SaveStatus";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string AngKalkIdFieldID = "AngKalkId";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 50 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(50)
		/// <br /><c>Size:</c> 50 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string PKonfigIDFieldID = "PKonfigID";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string KommissionierungsfreigabeFieldID = "Kommissionierungsfreigabe";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2AnredeFieldID = "A2Anrede";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2Name1FieldID = "A2Name1";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2Name2FieldID = "A2Name2";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2ZusatzFieldID = "A2Zusatz";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 40 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(40)
		/// <br /><c>Size:</c> 40 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2StrasseFieldID = "A2Strasse";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 12 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> char(12)
		/// <br /><c>Size:</c> 12 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2LandFieldID = "A2Land";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 10 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(10)
		/// <br /><c>Size:</c> 10 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2PLZFieldID = "A2PLZ";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string A2OrtFieldID = "A2Ort";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WerkschluesselFieldID = "Werkschluessel";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 255 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(255)
		/// <br /><c>Size:</c> 255 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string AbladestelleFieldID = "Abladestelle";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string RecalcBruttoFieldID = "RecalcBrutto";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string XMLExportFieldID = "XMLExport";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string XMLIstExportiertFieldID = "XMLIstExportiert";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BestellreferenzFieldID = "Bestellreferenz";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string LieferinfoFieldID = "Lieferinfo";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string DruckLieferinfoLieferadressenFieldID = "DruckLieferinfoLieferadressen";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string VerkaufschanceIDFieldID = "VerkaufschanceID";

		/// <summary>
		/// <c>Expression type:</c> nText
		/// <br /><c>Format:</c> Unicode-Zeichenfolge bis 1073741823 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> ntext
		/// <br /><c>Size:</c> 2147483647 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string VerkaufschanceFieldID = "Verkaufschance";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string VerkaufschanceInSummeFieldID = "VerkaufschanceInSumme";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string SepaLsMandatVersionIdFieldID = "SepaLsMandatVersionId";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 100 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(100)
		/// <br /><c>Size:</c> 100 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSBestellNrFieldID = "WSBestellNr";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 100 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(100)
		/// <br /><c>Size:</c> 100 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSBestellNrProduktportalFieldID = "WSBestellNrProduktportal";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 30 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(30)
		/// <br /><c>Size:</c> 30 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSProduktportalFieldID = "WSProduktportal";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSKdNrFieldID = "WSKdNr";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 60 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(60)
		/// <br /><c>Size:</c> 60 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSEmailFieldID = "WSEmail";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSNettobetragFieldID = "WSNettobetrag";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string WSBruttobetragFieldID = "WSBruttobetrag";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Vorgangskurs, Mandant asc, Belegart asc, Periode asc, VorID asc, BelegID asc
		/// </summary>
		public const string VorIDFieldID = "VorID";

		/// <summary>
		/// <c>Expression type:</c> string
		/// <br /><c>Format:</c> Zeichenfolge bis 20 Zeichen
		/// <br /><c>XML data type:</c> string
		/// <br /><c>Database datatype:</c> varchar(20)
		/// <br /><c>Size:</c> 20 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string SteuertextFieldID = "Steuertext";

		/// <summary>
		/// <c>Expression type:</c> int16
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 2 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> smallint
		/// <br /><c>Size:</c> 2 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string IstSammelbelegFieldID = "IstSammelbeleg";

		/// <summary>
		/// <c>Expression type:</c> decimal
		/// <br /><c>Format:</c> Dezimalzahl mit 13 Nachpunktstellen
		/// <br /><c>XML data type:</c> decimal
		/// <br /><c>Database datatype:</c> decimal(38,13)
		/// <br /><c>Size:</c> 19 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string BruttobetragNichtSkontierfaehigFieldID = "BruttobetragNichtSkontierfaehig";

		/// <summary>
		/// <c>Expression type:</c> int32
		/// <br /><c>Format:</c> Ganzzahl vorzeichenbehaftet, 4 Byte
		/// <br /><c>XML data type:</c> integer
		/// <br /><c>Database datatype:</c> int
		/// <br /><c>Size:</c> 4 Bytes
		/// <br /><c>Nullable:</c> Y
		/// <br /><c>Fixed length:</c> Y
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// <br /><c>Index:</c> Fibu-Tan Var 3 1, Mandant asc, FibuTanVar3 asc, BelegID asc
		/// </summary>
		public const string FibuTanVAR3FieldID = "FibuTanVAR3";

		/// <summary>
		/// <c>Expression type:</c> binary
		/// <br /><c>Format:</c> Anzahl der Datenänderungen in der Datenbank
		/// <br /><c>XML data type:</c> base64Binary
		/// <br /><c>Database datatype:</c> timestamp
		/// <br /><c>Size:</c> 8 Bytes
		/// <br /><c>Nullable:</c> N
		/// <br /><c>Fixed length:</c> N
		/// <br /><c>Base field type:</c> VKBelege (Table)
		/// </summary>
		public const string TimestampFieldID = "Timestamp";
#endregion

		#region	"Constructors / Destructors"

		/// <summary>
		/// Initializes a new instance of the <c>VKBelegeItem</c> class.
		/// </summary>
		public VKBelegeItem() : base()
		{
		}

		/// <summary>
		/// Initializes a new instance of the <c>VKBelegeItem</c> class
		/// with the specified key values.
		/// </summary>
		/// <param name="belID">The BelID passed to the constructor of the object.</param>
		/// <param name="mandant">The Mandant passed to the constructor of the object.</param>
		public VKBelegeItem( int belID, short mandant ) : this()
		{
			// BelID and Mandant together form the primary key, as the PI index lists. Both must be
			// set for Fetch or Delete to address a single row.
			this.BelID = belID;
			this.Mandant = mandant;
		}

		/// <summary>
		/// Initializes a new instance of the <c>Renlarex.OfficeLine.Data.Entities.Main\VKBelegeItem</c> class.
		/// </summary>
		/// <param name="source">The <c>Renlarex.OfficeLine.Data.Entities.Main\VKBelegeItem</c> instance.</param>
		public VKBelegeItem( VKBelegeItem source ) : this()
		{
			// Clone copies every field from the source, including the key. It must run before
			// BelID is reset, or the reset would be overwritten by the source's key.
			this.Clone( source );
			// Zero marks the copy as a new row. The copy may keep the source's Mandant, but it
			// must not keep the source's BelID, or it would address the same stored row.
			BelID = 0;           // We must set the BelID key to the common default value to indicate that this is a new entity.
		}
		#endregion

		#region	"Public Properties"

		/// <summary>
		/// Gets or sets the entity expression <c>BelID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int BelID
		{
			// The getter is non-nullable because the column is declared NOT NULL. A row that was
			// never given a BelID reads through the base class's Int32 accessor.
			get { return GetInt32(BelIDFieldID); }
			set { this[BelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Mandant</c>. <p>Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short Mandant
		{
			get { return GetInt16(MandantFieldID); }
			set { this[MandantFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Belegkennzeichen</c>. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		public string Belegkennzeichen
		{
			get { return GetNullableString(BelegkennzeichenFieldID); }
			set { this[BelegkennzeichenFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Belegkennzeichen</c> with a "safe" value. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string BelegkennzeichenValue
		{
			// This accessor reads the same column as Belegkennzeichen, but through GetString
			// instead of GetNullableString. Use the nullable property when a stored null must be
			// told apart from the value GetString returns for it.
			get { return GetString(BelegkennzeichenFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Belegart</c>. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		public string Belegart
		{
			get { return GetNullableString(BelegartFieldID); }
			set { this[BelegartFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Belegart</c> with a "safe" value. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string BelegartValue
		{
			get { return GetString(BelegartFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Belegjahr</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Belegjahr
		{
			// A null here means no year is stored. BelegjahrValue reads the same column without
			// the nullable wrapper, so a missing year cannot be told apart from a real value
			// there.
			get { return GetNullableInt16(BelegjahrFieldID); }
			set { this[BelegjahrFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Belegjahr</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short BelegjahrValue
		{
			get { return GetInt16(BelegjahrFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Belegnummer</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? Belegnummer
		{
			// Belegnummer is nullable, although it is part of the Bel_Nr index together with
			// Mandant, Belegkennzeichen, Belegart, Belegjahr and BelegID. Because BelegID is the
			// last index column, rows with an equal number stay distinct.
			get { return GetNullableInt32(BelegnummerFieldID); }
			set { this[BelegnummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Belegnummer</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int BelegnummerValue
		{
			get { return GetInt32(BelegnummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Matchcode</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Matchcode
		{
			get { return GetNullableString(MatchcodeFieldID); }
			set { this[MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Matchcode</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string MatchcodeValue
		{
			get { return GetString(MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Periode</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? Periode
		{
			get { return GetNullableInt32(PeriodeFieldID); }
			set { this[PeriodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Periode</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int PeriodeValue
		{
			get { return GetInt32(PeriodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Belegstatus</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Belegstatus
		{
			get { return GetNullableInt16(BelegstatusFieldID); }
			set { this[BelegstatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Belegstatus</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short BelegstatusValue
		{
			get { return GetInt16(BelegstatusFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Interessent</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool Interessent
		{
			// Convert.ToBoolean treats any non-zero short as true. So -1 written by the setter,
			// and 1 written by other code in the same column, both read as true. Only 0 reads as
			// false.
			get { return Convert.ToBoolean( GetInt16(InteressentFieldID) ); }
			set
			{
				if (value)
				{
					// True is stored as -1, not 1. The other flag setters in this class use the
					// same value, so code that compares the raw column should test for non-zero
					// rather than for 1.
					this[InteressentFieldID] = (short)-1;
				}
				else
				{
					// False is always stored as 0. Interessent is NOT NULL, so the bool setter
					// never writes null.
					this[InteressentFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0AdressNr</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? A0AdressNr
		{
			get { return GetNullableInt32(A0AdressNrFieldID); }
			set { this[A0AdressNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0AdressNr</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int A0AdressNrValue
		{
			get { return GetInt32(A0AdressNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Empfaenger</c>. <p>Format: Zeichenfolge bis 80 Zeichen</p>
		/// </summary>
		public string A0Empfaenger
		{
			get { return GetNullableString(A0EmpfaengerFieldID); }
			set { this[A0EmpfaengerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Empfaenger</c> with a "safe" value. <p>Format: Zeichenfolge bis 80 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0EmpfaengerValue
		{
			get { return GetString(A0EmpfaengerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Anrede</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A0Anrede
		{
			get { return GetNullableString(A0AnredeFieldID); }
			set { this[A0AnredeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Anrede</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0AnredeValue
		{
			get { return GetString(A0AnredeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Name1</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A0Name1
		{
			get { return GetNullableString(A0Name1FieldID); }
			set { this[A0Name1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Name1</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0Name1Value
		{
			get { return GetString(A0Name1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Name2</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A0Name2
		{
			get { return GetNullableString(A0Name2FieldID); }
			set { this[A0Name2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Name2</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0Name2Value
		{
			get { return GetString(A0Name2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Zusatz</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A0Zusatz
		{
			get { return GetNullableString(A0ZusatzFieldID); }
			set { this[A0ZusatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Zusatz</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0ZusatzValue
		{
			get { return GetString(A0ZusatzFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0AnsprechpartnerID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? A0AnsprechpartnerID
		{
			get { return GetNullableInt32(A0AnsprechpartnerIDFieldID); }
			set { this[A0AnsprechpartnerIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0AnsprechpartnerID</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int A0AnsprechpartnerIDValue
		{
			get { return GetInt32(A0AnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Ansprechpartner</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A0Ansprechpartner
		{
			get { return GetNullableString(A0AnsprechpartnerFieldID); }
			set { this[A0AnsprechpartnerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Ansprechpartner</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0AnsprechpartnerValue
		{
			get { return GetString(A0AnsprechpartnerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Einmalkunde</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool A0Einmalkunde
		{
			// The same -1/0 encoding as Interessent applies here. Reading treats any non-zero
			// value as true.
			get { return Convert.ToBoolean( GetInt16(A0EinmalkundeFieldID) ); }
			set
			{
				if (value)
				{
					this[A0EinmalkundeFieldID] = (short)-1;
				}
				else
				{
					this[A0EinmalkundeFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0EinmalkundeAdrNr</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? A0EinmalkundeAdrNr
		{
			get { return GetNullableInt32(A0EinmalkundeAdrNrFieldID); }
			set { this[A0EinmalkundeAdrNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0EinmalkundeAdrNr</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int A0EinmalkundeAdrNrValue
		{
			get { return GetInt32(A0EinmalkundeAdrNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Matchcode</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string A0Matchcode
		{
			get { return GetNullableString(A0MatchcodeFieldID); }
			set { this[A0MatchcodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Matchcode</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0MatchcodeValue
		{
			get { return GetString(A0MatchcodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Strasse</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A0Strasse
		{
			get { return GetNullableString(A0StrasseFieldID); }
			set { this[A0StrasseFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Strasse</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0StrasseValue
		{
			get { return GetString(A0StrasseFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Land</c>. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		public string A0Land
		{
			get { return GetNullableString(A0LandFieldID); }
			set { this[A0LandFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Land</c> with a "safe" value. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0LandValue
		{
			get { return GetString(A0LandFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0PLZ</c>. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		public string A0PLZ
		{
			get { return GetNullableString(A0PLZFieldID); }
			set { this[A0PLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0PLZ</c> with a "safe" value. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0PLZValue
		{
			get { return GetString(A0PLZFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A0Ort</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A0Ort
		{
			get { return GetNullableString(A0OrtFieldID); }
			set { this[A0OrtFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A0Ort</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A0OrtValue
		{
			get { return GetString(A0OrtFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1AdressNr</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? A1AdressNr
		{
			get { return GetNullableInt32(A1AdressNrFieldID); }
			set { this[A1AdressNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1AdressNr</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int A1AdressNrValue
		{
			get { return GetInt32(A1AdressNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Anrede</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A1Anrede
		{
			get { return GetNullableString(A1AnredeFieldID); }
			set { this[A1AnredeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Anrede</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1AnredeValue
		{
			get { return GetString(A1AnredeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Name1</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A1Name1
		{
			get { return GetNullableString(A1Name1FieldID); }
			set { this[A1Name1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Name1</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1Name1Value
		{
			get { return GetString(A1Name1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Name2</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A1Name2
		{
			get { return GetNullableString(A1Name2FieldID); }
			set { this[A1Name2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Name2</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1Name2Value
		{
			get { return GetString(A1Name2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Zusatz</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A1Zusatz
		{
			get { return GetNullableString(A1ZusatzFieldID); }
			set { this[A1ZusatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Zusatz</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1ZusatzValue
		{
			get { return GetString(A1ZusatzFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1AnsprechpartnerID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? A1AnsprechpartnerID
		{
			get { return GetNullableInt32(A1AnsprechpartnerIDFieldID); }
			set { this[A1AnsprechpartnerIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1AnsprechpartnerID</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int A1AnsprechpartnerIDValue
		{
			get { return GetInt32(A1AnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Ansprechpartner</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A1Ansprechpartner
		{
			get { return GetNullableString(A1AnsprechpartnerFieldID); }
			set { this[A1AnsprechpartnerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Ansprechpartner</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1AnsprechpartnerValue
		{
			get { return GetString(A1AnsprechpartnerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Strasse</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A1Strasse
		{
			get { return GetNullableString(A1StrasseFieldID); }
			set { this[A1StrasseFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Strasse</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1StrasseValue
		{
			get { return GetString(A1StrasseFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Land</c>. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		public string A1Land
		{
			get { return GetNullableString(A1LandFieldID); }
			set { this[A1LandFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Land</c> with a "safe" value. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1LandValue
		{
			get { return GetString(A1LandFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1PLZ</c>. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		public string A1PLZ
		{
			get { return GetNullableString(A1PLZFieldID); }
			set { this[A1PLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1PLZ</c> with a "safe" value. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1PLZValue
		{
			get { return GetString(A1PLZFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Ort</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A1Ort
		{
			get { return GetNullableString(A1OrtFieldID); }
			set { this[A1OrtFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A1Ort</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A1OrtValue
		{
			get { return GetString(A1OrtFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Kundengruppe</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Kundengruppe
		{
			get { return GetNullableString(KundengruppeFieldID); }
			set { this[KundengruppeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Kundengruppe</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string KundengruppeValue
		{
			get { return GetString(KundengruppeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Preiskennzeichen</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool Preiskennzeichen
		{
			get { return Convert.ToBoolean( GetInt16(PreiskennzeichenFieldID) ); }
			set
			{
				if (value)
				{
					this[PreiskennzeichenFieldID] = (short)-1;
				}
				else
				{
					this[PreiskennzeichenFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rechnungsempfaenger</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string Rechnungsempfaenger
		{
			get { return GetNullableString(RechnungsempfaengerFieldID); }
			set { this[RechnungsempfaengerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rechnungsempfaenger</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string RechnungsempfaengerValue
		{
			get { return GetString(RechnungsempfaengerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>RechnungAnsprechpartnerID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? RechnungAnsprechpartnerID
		{
			get { return GetNullableInt32(RechnungAnsprechpartnerIDFieldID); }
			set { this[RechnungAnsprechpartnerIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>RechnungAnsprechpartnerID</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int RechnungAnsprechpartnerIDValue
		{
			get { return GetInt32(RechnungAnsprechpartnerIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Ansprechpartner</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A2Ansprechpartner
		{
			get { return GetNullableString(A2AnsprechpartnerFieldID); }
			set { this[A2AnsprechpartnerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Ansprechpartner</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2AnsprechpartnerValue
		{
			get { return GetString(A2AnsprechpartnerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Lieferwoche</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? Lieferwoche
		{
			get { return GetNullableInt32(LieferwocheFieldID); }
			set { this[LieferwocheFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Lieferwoche</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int LieferwocheValue
		{
			get { return GetInt32(LieferwocheFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Liefertermin</c>. <p>Format: Datum und Zeit</p>
		/// </summary>
		public System.DateTime? Liefertermin
		{
			get { return GetNullableDateTime(LieferterminFieldID); }
			set { this[LieferterminFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Liefertermin</c> with a "safe" value. <p>Format: Datum und Zeit</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public System.DateTime LieferterminValue
		{
			get { return GetDateTime(LieferterminFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Tour</c>. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		public string Tour
		{
			get { return GetNullableString(TourFieldID); }
			set { this[TourFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Tour</c> with a "safe" value. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string TourValue
		{
			get { return GetString(TourFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WKz</c>. <p>Format: Zeichenfolge bis 3 Zeichen</p>
		/// </summary>
		public string WKz
		{
			get { return GetNullableString(WKzFieldID); }
			set { this[WKzFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WKz</c> with a "safe" value. <p>Format: Zeichenfolge bis 3 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WKzValue
		{
			get { return GetString(WKzFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WKzKursFw</c>. <p>Format: Fließkommazahl mit 8 Byte</p>
		/// </summary>
		public double? WKzKursFw
		{
			// The exchange rate is stored as a float (double) column. The amount columns in this
			// class are decimal(38,13), so arithmetic that mixes this rate with those amounts
			// needs a conversion.
			get { return GetNullableDouble(WKzKursFwFieldID); }
			set { this[WKzKursFwFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WKzKursFw</c> with a "safe" value. <p>Format: Fließkommazahl mit 8 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public double WKzKursFwValue
		{
			get { return GetDouble(WKzKursFwFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Belegdatum</c>. <p>Format: Datum und Zeit</p>
		/// </summary>
		public System.DateTime? Belegdatum
		{
			get { return GetNullableDateTime(BelegdatumFieldID); }
			set { this[BelegdatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Belegdatum</c> with a "safe" value. <p>Format: Datum und Zeit</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public System.DateTime BelegdatumValue
		{
			get { return GetDateTime(BelegdatumFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Bearbeiter</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string Bearbeiter
		{
			get { return GetNullableString(BearbeiterFieldID); }
			set { this[BearbeiterFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Bearbeiter</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string BearbeiterValue
		{
			get { return GetString(BearbeiterFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Versand</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string Versand
		{
			get { return GetNullableString(VersandFieldID); }
			set { this[VersandFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Versand</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string VersandValue
		{
			get { return GetString(VersandFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabatt1</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabatt1
		{
			get { return GetNullableDecimal(Rabatt1FieldID); }
			set { this[Rabatt1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabatt1</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabatt1Value
		{
			get { return GetDecimal(Rabatt1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabattbetrag1</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabattbetrag1
		{
			get { return GetNullableDecimal(Rabattbetrag1FieldID); }
			set { this[Rabattbetrag1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabattbetrag1</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabattbetrag1Value
		{
			get { return GetDecimal(Rabattbetrag1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabattbasis1</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabattbasis1
		{
			get { return GetNullableDecimal(Rabattbasis1FieldID); }
			set { this[Rabattbasis1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabattbasis1</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabattbasis1Value
		{
			get { return GetDecimal(Rabattbasis1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>RabattAbsolut1</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool RabattAbsolut1
		{
			// This flag uses the -1/0 encoding. Rabatt1 and Rabattbetrag1 are stored apart from
			// it, and the flag itself does not convert between them.
			get { return Convert.ToBoolean( GetInt16(RabattAbsolut1FieldID) ); }
			set
			{
				if (value)
				{
					this[RabattAbsolut1FieldID] = (short)-1;
				}
				else
				{
					this[RabattAbsolut1FieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabatttext1</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string Rabatttext1
		{
			get { return GetNullableString(Rabatttext1FieldID); }
			set { this[Rabatttext1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabatttext1</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string Rabatttext1Value
		{
			get { return GetString(Rabatttext1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabatt2</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabatt2
		{
			get { return GetNullableDecimal(Rabatt2FieldID); }
			set { this[Rabatt2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabatt2</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabatt2Value
		{
			get { return GetDecimal(Rabatt2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabattbetrag2</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabattbetrag2
		{
			get { return GetNullableDecimal(Rabattbetrag2FieldID); }
			set { this[Rabattbetrag2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabattbetrag2</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabattbetrag2Value
		{
			get { return GetDecimal(Rabattbetrag2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabattbasis2</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabattbasis2
		{
			get { return GetNullableDecimal(Rabattbasis2FieldID); }
			set { this[Rabattbasis2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabattbasis2</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabattbasis2Value
		{
			get { return GetDecimal(Rabattbasis2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>RabattAbsolut2</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool RabattAbsolut2
		{
			get { return Convert.ToBoolean( GetInt16(RabattAbsolut2FieldID) ); }
			set
			{
				if (value)
				{
					this[RabattAbsolut2FieldID] = (short)-1;
				}
				else
				{
					this[RabattAbsolut2FieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabatttext2</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string Rabatttext2
		{
			get { return GetNullableString(Rabatttext2FieldID); }
			set { this[Rabatttext2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabatttext2</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string Rabatttext2Value
		{
			get { return GetString(Rabatttext2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabatt3</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabatt3
		{
			get { return GetNullableDecimal(Rabatt3FieldID); }
			set { this[Rabatt3FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabatt3</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabatt3Value
		{
			get { return GetDecimal(Rabatt3FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabattbetrag3</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabattbetrag3
		{
			get { return GetNullableDecimal(Rabattbetrag3FieldID); }
			set { this[Rabattbetrag3FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabattbetrag3</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabattbetrag3Value
		{
			get { return GetDecimal(Rabattbetrag3FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabattbasis3</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Rabattbasis3
		{
			get { return GetNullableDecimal(Rabattbasis3FieldID); }
			set { this[Rabattbasis3FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabattbasis3</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal Rabattbasis3Value
		{
			get { return GetDecimal(Rabattbasis3FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>RabattAbsolut3</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool RabattAbsolut3
		{
			get { return Convert.ToBoolean( GetInt16(RabattAbsolut3FieldID) ); }
			set
			{
				if (value)
				{
					this[RabattAbsolut3FieldID] = (short)-1;
				}
				else
				{
					this[RabattAbsolut3FieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rabatttext3</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string Rabatttext3
		{
			get { return GetNullableString(Rabatttext3FieldID); }
			set { this[Rabatttext3FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rabatttext3</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string Rabatttext3Value
		{
			get { return GetString(Rabatttext3FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Kopftext</c>. <p>Format: Zeichenfolge bis 255 Zeichen</p>
		/// </summary>
		public string Kopftext
		{
			get { return GetNullableString(KopftextFieldID); }
			set { this[KopftextFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Kopftext</c> with a "safe" value. <p>Format: Zeichenfolge bis 255 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string KopftextValue
		{
			get { return GetString(KopftextFieldID); }
		}

		/// <summary>
			/// XML data type: base64Binary. <p>Format: Binärobjektdaten bis 2147483647 Bytes</p>
		/// </summary>
		public string KopftextHTML
		{
			// The column type is image (binary), but it is exposed as a string. The conversion
			// between the two happens in the base class accessors, not here.
			get { return GetNullableString(KopftextHTMLFieldID); }
			set { this[KopftextHTMLFieldID] = value; }
		}

		/// <summary>
			/// XML data type: base64Binary. <p>Format: Binärobjektdaten bis 2147483647 Bytes</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string KopftextHTMLValue
		{
			get { return GetString(KopftextHTMLFieldID); }
		}

		/// <summary>
			/// XML data type: base64Binary. <p>Format: Binärobjektdaten bis 2147483647 Bytes</p>
		/// </summary>
		public string KopftextRTF
		{
			get { return GetNullableString(KopftextRTFFieldID); }
			set { this[KopftextRTFFieldID] = value; }
		}

		/// <summary>
			/// XML data type: base64Binary. <p>Format: Binärobjektdaten bis 2147483647 Bytes</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string KopftextRTFValue
		{
			get { return GetString(KopftextRTFFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Fusstext</c>. <p>Format: Zeichenfolge bis 4000 Zeichen</p>
		/// </summary>
		public string Fusstext
		{
			get { return GetNullableString(FusstextFieldID); }
			set { this[FusstextFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Fusstext</c> with a "safe" value. <p>Format: Zeichenfolge bis 4000 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string FusstextValue
		{
			get { return GetString(FusstextFieldID); }
		}

		/// <summary>
			/// XML data type: base64Binary. <p>Format: Binärobjektdaten bis 2147483647 Bytes</p>
		/// </summary>
		public string FusstextHTML
		{
			// This is also an image column exposed as a string. The comment's size limit describes
			// the database column, not the string.
			get { return GetNullableString(FusstextHTMLFieldID); }
			set { this[FusstextHTMLFieldID] = value; }
		}

		/// <summary>
			/// XML data type: base64Binary. <p>Format: Binärobjektdaten bis 2147483647 Bytes</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string FusstextHTMLValue
		{
			get { return GetString(FusstextHTMLFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FusstextRTF</c>. <p>Format: Zeichenfolge bis 4000 Zeichen</p>
		/// </summary>
		public string FusstextRTF
		{
			// FusstextRTF is varchar(4000), unlike KopftextRTF, which is an image column. Text
			// longer than 4000 characters does not fit this column.
			get { return GetNullableString(FusstextRTFFieldID); }
			set { this[FusstextRTFFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FusstextRTF</c> with a "safe" value. <p>Format: Zeichenfolge bis 4000 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string FusstextRTFValue
		{
			get { return GetString(FusstextRTFFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Vertreter</c>. <p>Format: Zeichenfolge bis 5 Zeichen</p>
		/// </summary>
		public string Vertreter
		{
			get { return GetNullableString(VertreterFieldID); }
			set { this[VertreterFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Vertreter</c> with a "safe" value. <p>Format: Zeichenfolge bis 5 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string VertreterValue
		{
			get { return GetString(VertreterFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Provisionsfaehig</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool Provisionsfaehig
		{
			get { return Convert.ToBoolean( GetInt16(ProvisionsfaehigFieldID) ); }
			set
			{
				if (value)
				{
					this[ProvisionsfaehigFieldID] = (short)-1;
				}
				else
				{
					this[ProvisionsfaehigFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Provision</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Provision
		{
			get { return GetNullableDecimal(ProvisionFieldID); }
			set { this[ProvisionFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Provision</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal ProvisionValue
		{
			get { return GetDecimal(ProvisionFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Provisionssatz</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Provisionssatz
		{
			get { return GetNullableDecimal(ProvisionssatzFieldID); }
			set { this[ProvisionssatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Provisionssatz</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal ProvisionssatzValue
		{
			get { return GetDecimal(ProvisionssatzFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ProvisionUmsatzbezogen</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool ProvisionUmsatzbezogen
		{
			get { return Convert.ToBoolean( GetInt16(ProvisionUmsatzbezogenFieldID) ); }
			set
			{
				if (value)
				{
					this[ProvisionUmsatzbezogenFieldID] = (short)-1;
				}
				else
				{
					this[ProvisionUmsatzbezogenFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Provisionsgruppe</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Provisionsgruppe
		{
			get { return GetNullableString(ProvisionsgruppeFieldID); }
			set { this[ProvisionsgruppeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Provisionsgruppe</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string ProvisionsgruppeValue
		{
			get { return GetString(ProvisionsgruppeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Kostenstelle</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Kostenstelle
		{
			get { return GetNullableString(KostenstelleFieldID); }
			set { this[KostenstelleFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Kostenstelle</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string KostenstelleValue
		{
			get { return GetString(KostenstelleFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Kostentraeger</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Kostentraeger
		{
			get { return GetNullableString(KostentraegerFieldID); }
			set { this[KostentraegerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Kostentraeger</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string KostentraegerValue
		{
			get { return GetString(KostentraegerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Rechnungskreis</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Rechnungskreis
		{
			get { return GetNullableString(RechnungskreisFieldID); }
			set { this[RechnungskreisFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Rechnungskreis</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string RechnungskreisValue
		{
			get { return GetString(RechnungskreisFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Formularvariante</c>. <p>Format: Zeichenfolge bis 6 Zeichen</p>
		/// </summary>
		public string Formularvariante
		{
			get { return GetNullableString(FormularvarianteFieldID); }
			set { this[FormularvarianteFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Formularvariante</c> with a "safe" value. <p>Format: Zeichenfolge bis 6 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string FormularvarianteValue
		{
			get { return GetString(FormularvarianteFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Sprache</c>. <p>Format: Zeichenfolge bis 3 Zeichen</p>
		/// </summary>
		public string Sprache
		{
			get { return GetNullableString(SpracheFieldID); }
			set { this[SpracheFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Sprache</c> with a "safe" value. <p>Format: Zeichenfolge bis 3 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string SpracheValue
		{
			get { return GetString(SpracheFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Erloescode</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Erloescode
		{
			get { return GetNullableInt16(ErloescodeFieldID); }
			set { this[ErloescodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Erloescode</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short ErloescodeValue
		{
			get { return GetInt16(ErloescodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Auswertungskennzeichen</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Auswertungskennzeichen
		{
			get { return GetNullableString(AuswertungskennzeichenFieldID); }
			set { this[AuswertungskennzeichenFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Auswertungskennzeichen</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string AuswertungskennzeichenValue
		{
			get { return GetString(AuswertungskennzeichenFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Gueltigkeitsdauer</c>. <p>Format: Datum und Zeit</p>
		/// </summary>
		public System.DateTime? Gueltigkeitsdauer
		{
			get { return GetNullableDateTime(GueltigkeitsdauerFieldID); }
			set { this[GueltigkeitsdauerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Gueltigkeitsdauer</c> with a "safe" value. <p>Format: Datum und Zeit</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public System.DateTime GueltigkeitsdauerValue
		{
			get { return GetDateTime(GueltigkeitsdauerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ReferenzBelID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? ReferenzBelID
		{
			get { return GetNullableInt32(ReferenzBelIDFieldID); }
			set { this[ReferenzBelIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>ReferenzBelID</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int ReferenzBelIDValue
		{
			get { return GetInt32(ReferenzBelIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ReferenzSteuerPeriode</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? ReferenzSteuerPeriode
		{
			get { return GetNullableInt32(ReferenzSteuerPeriodeFieldID); }
			set { this[ReferenzSteuerPeriodeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>ReferenzSteuerPeriode</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int ReferenzSteuerPeriodeValue
		{
			get { return GetInt32(ReferenzSteuerPeriodeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Referenznummer</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Referenznummer
		{
			get { return GetNullableString(ReferenznummerFieldID); }
			set { this[ReferenznummerFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Referenznummer</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string ReferenznummerValue
		{
			get { return GetString(ReferenznummerFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Referenzzeichen</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Referenzzeichen
		{
			get { return GetNullableString(ReferenzzeichenFieldID); }
			set { this[ReferenzzeichenFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Referenzzeichen</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string ReferenzzeichenValue
		{
			get { return GetString(ReferenzzeichenFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ZWInternEW</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? ZWInternEW
		{
			get { return GetNullableDecimal(ZWInternEWFieldID); }
			set { this[ZWInternEWFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>ZWInternEW</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal ZWInternEWValue
		{
			get { return GetDecimal(ZWInternEWFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Zwischensumme</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Zwischensumme
		{
			get { return GetNullableDecimal(ZwischensummeFieldID); }
			set { this[ZwischensummeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Zwischensumme</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal ZwischensummeValue
		{
			get { return GetDecimal(ZwischensummeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Nettobetrag</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Nettobetrag
		{
			get { return GetNullableDecimal(NettobetragFieldID); }
			set { this[NettobetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Nettobetrag</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal NettobetragValue
		{
			get { return GetDecimal(NettobetragFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>NettobetragEW</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? NettobetragEW
		{
			get { return GetNullableDecimal(NettobetragEWFieldID); }
			set { this[NettobetragEWFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>NettobetragEW</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal NettobetragEWValue
		{
			get { return GetDecimal(NettobetragEWFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Steuerbetrag</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Steuerbetrag
		{
			get { return GetNullableDecimal(SteuerbetragFieldID); }
			set { this[SteuerbetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Steuerbetrag</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal SteuerbetragValue
		{
			get { return GetDecimal(SteuerbetragFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Bruttobetrag</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Bruttobetrag
		{
			get { return GetNullableDecimal(BruttobetragFieldID); }
			set { this[BruttobetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Bruttobetrag</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal BruttobetragValue
		{
			get { return GetDecimal(BruttobetragFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>BruttobetragEW</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? BruttobetragEW
		{
			get { return GetNullableDecimal(BruttobetragEWFieldID); }
			set { this[BruttobetragEWFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>BruttobetragEW</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal BruttobetragEWValue
		{
			get { return GetDecimal(BruttobetragEWFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Gewicht</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? Gewicht
		{
			get { return GetNullableDecimal(GewichtFieldID); }
			set { this[GewichtFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Gewicht</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal GewichtValue
		{
			get { return GetDecimal(GewichtFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Besteuerung</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Besteuerung
		{
			get { return GetNullableInt16(BesteuerungFieldID); }
			set { this[BesteuerungFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Besteuerung</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short BesteuerungValue
		{
			get { return GetInt16(BesteuerungFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>EULand</c>. <p>Format: Zeichenfolge bis 3 Zeichen</p>
		/// </summary>
		public string EULand
		{
			get { return GetNullableString(EULandFieldID); }
			set { this[EULandFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>EULand</c> with a "safe" value. <p>Format: Zeichenfolge bis 3 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string EULandValue
		{
			get { return GetString(EULandFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>EUUStID</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string EUUStID
		{
			get { return GetNullableString(EUUStIDFieldID); }
			set { this[EUUStIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>EUUStID</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string EUUStIDValue
		{
			get { return GetString(EUUStIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A1Besteuerung</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool A1Besteuerung
		{
			get { return Convert.ToBoolean( GetInt16(A1BesteuerungFieldID) ); }
			set
			{
				if (value)
				{
					this[A1BesteuerungFieldID] = (short)-1;
				}
				else
				{
					this[A1BesteuerungFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>LagerJobID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? LagerJobID
		{
			get { return GetNullableInt32(LagerJobIDFieldID); }
			set { this[LagerJobIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>LagerJobID</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int LagerJobIDValue
		{
			get { return GetInt32(LagerJobIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Druckprozess</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? Druckprozess
		{
			get { return GetNullableInt32(DruckprozessFieldID); }
			set { this[DruckprozessFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Druckprozess</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int DruckprozessValue
		{
			get { return GetInt32(DruckprozessFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Memo</c>. <p>Format: Zeichenfolge bis 4000 Zeichen</p>
		/// </summary>
		public string Memo
		{
			get { return GetNullableString(MemoFieldID); }
			set { this[MemoFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Memo</c> with a "safe" value. <p>Format: Zeichenfolge bis 4000 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string MemoValue
		{
			get { return GetString(MemoFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FibuTan</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? FibuTan
		{
			get { return GetNullableInt32(FibuTanFieldID); }
			set { this[FibuTanFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FibuTan</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanValue
		{
			get { return GetInt32(FibuTanFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Journal</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Journal
		{
			get { return GetNullableInt16(JournalFieldID); }
			set { this[JournalFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Journal</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short JournalValue
		{
			get { return GetInt16(JournalFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Status</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Status
		{
			get { return GetNullableInt16(StatusFieldID); }
			set { this[StatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Status</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short StatusValue
		{
			get { return GetInt16(StatusFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>StatusBearbeiter</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string StatusBearbeiter
		{
			get { return GetNullableString(StatusBearbeiterFieldID); }
			set { this[StatusBearbeiterFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>StatusBearbeiter</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string StatusBearbeiterValue
		{
			get { return GetString(StatusBearbeiterFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>StatusDatum</c>. <p>Format: Datum und Zeit</p>
		/// </summary>
		public System.DateTime? StatusDatum
		{
			get { return GetNullableDateTime(StatusDatumFieldID); }
			set { this[StatusDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>StatusDatum</c> with a "safe" value. <p>Format: Datum und Zeit</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public System.DateTime StatusDatumValue
		{
			get { return GetDateTime(StatusDatumFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>StatusSperre</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool StatusSperre
		{
			get { return Convert.ToBoolean( GetInt16(StatusSperreFieldID) ); }
			set
			{
				if (value)
				{
					this[StatusSperreFieldID] = (short)-1;
				}
				else
				{
					this[StatusSperreFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>StatusStatistik</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? StatusStatistik
		{
			get { return GetNullableInt32(StatusStatistikFieldID); }
			set { this[StatusStatistikFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>StatusStatistik</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int StatusStatistikValue
		{
			get { return GetInt32(StatusStatistikFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>StatusStatistiklauf</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool StatusStatistiklauf
		{
			get { return Convert.ToBoolean( GetInt16(StatusStatistiklaufFieldID) ); }
			set
			{
				if (value)
				{
					this[StatusStatistiklaufFieldID] = (short)-1;
				}
				else
				{
					this[StatusStatistiklaufFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>SammelrechnungSperre</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool SammelrechnungSperre
		{
			get { return Convert.ToBoolean( GetInt16(SammelrechnungSperreFieldID) ); }
			set
			{
				if (value)
				{
					this[SammelrechnungSperreFieldID] = (short)-1;
				}
				else
				{
					this[SammelrechnungSperreFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Lieferbedingung</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string Lieferbedingung
		{
			get { return GetNullableString(LieferbedingungFieldID); }
			set { this[LieferbedingungFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Lieferbedingung</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string LieferbedingungValue
		{
			get { return GetString(LieferbedingungFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Verkehrszweig</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Verkehrszweig
		{
			get { return GetNullableString(VerkehrszweigFieldID); }
			set { this[VerkehrszweigFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Verkehrszweig</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string VerkehrszweigValue
		{
			get { return GetString(VerkehrszweigFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Geschaeftsart</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Geschaeftsart
		{
			get { return GetNullableString(GeschaeftsartFieldID); }
			set { this[GeschaeftsartFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Geschaeftsart</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string GeschaeftsartValue
		{
			get { return GetString(GeschaeftsartFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FibuTanWE</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? FibuTanWE
		{
			get { return GetNullableInt32(FibuTanWEFieldID); }
			set { this[FibuTanWEFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FibuTanWE</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanWEValue
		{
			get { return GetInt32(FibuTanWEFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FibuTanWB</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? FibuTanWB
		{
			get { return GetNullableInt32(FibuTanWBFieldID); }
			set { this[FibuTanWBFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FibuTanWB</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanWBValue
		{
			get { return GetInt32(FibuTanWBFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Zession</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Zession
		{
			get { return GetNullableInt16(ZessionFieldID); }
			set { this[ZessionFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Zession</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short ZessionValue
		{
			get { return GetInt16(ZessionFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ZessionDatum</c>. <p>Format: Datum und Zeit</p>
		/// </summary>
		public System.DateTime? ZessionDatum
		{
			get { return GetNullableDateTime(ZessionDatumFieldID); }
			set { this[ZessionDatumFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>ZessionDatum</c> with a "safe" value. <p>Format: Datum und Zeit</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public System.DateTime ZessionDatumValue
		{
			get { return GetDateTime(ZessionDatumFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Zessionar</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string Zessionar
		{
			get { return GetNullableString(ZessionarFieldID); }
			set { this[ZessionarFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Zessionar</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string ZessionarValue
		{
			get { return GetString(ZessionarFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>BelegHerkunft</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? BelegHerkunft
		{
			get { return GetNullableInt16(BelegHerkunftFieldID); }
			set { this[BelegHerkunftFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>BelegHerkunft</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short BelegHerkunftValue
		{
			get { return GetInt16(BelegHerkunftFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FibuTanVAR</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? FibuTanVAR
		{
			get { return GetNullableInt32(FibuTanVARFieldID); }
			set { this[FibuTanVARFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FibuTanVAR</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanVARValue
		{
			get { return GetInt32(FibuTanVARFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FibuTanVAR2</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? FibuTanVAR2
		{
			get { return GetNullableInt32(FibuTanVAR2FieldID); }
			set { this[FibuTanVAR2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FibuTanVAR2</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanVAR2Value
		{
			get { return GetInt32(FibuTanVAR2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ProjektinfoBis</c>. <p>Format: Datum und Zeit</p>
		/// </summary>
		public System.DateTime? ProjektinfoBis
		{
			get { return GetNullableDateTime(ProjektinfoBisFieldID); }
			set { this[ProjektinfoBisFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>ProjektinfoBis</c> with a "safe" value. <p>Format: Datum und Zeit</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public System.DateTime ProjektinfoBisValue
		{
			get { return GetDateTime(ProjektinfoBisFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>ZwischensummeOhneAZ</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? ZwischensummeOhneAZ
		{
			get { return GetNullableDecimal(ZwischensummeOhneAZFieldID); }
			set { this[ZwischensummeOhneAZFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>ZwischensummeOhneAZ</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal ZwischensummeOhneAZValue
		{
			get { return GetDecimal(ZwischensummeOhneAZFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>SaveStatus</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? SaveStatus
		{
			get { return GetNullableInt32(SaveStatusFieldID); }
			set { this[SaveStatusFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>SaveStatus</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int SaveStatusValue
		{
			get { return GetInt32(SaveStatusFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>AngKalkId</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? AngKalkId
		{
			get { return GetNullableInt32(AngKalkIdFieldID); }
			set { this[AngKalkIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>AngKalkId</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int AngKalkIdValue
		{
			get { return GetInt32(AngKalkIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>PKonfigID</c>. <p>Format: Zeichenfolge bis 50 Zeichen</p>
		/// </summary>
		public string PKonfigID
		{
			get { return GetNullableString(PKonfigIDFieldID); }
			set { this[PKonfigIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>PKonfigID</c> with a "safe" value. <p>Format: Zeichenfolge bis 50 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string PKonfigIDValue
		{
			get { return GetString(PKonfigIDFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Kommissionierungsfreigabe</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool Kommissionierungsfreigabe
		{
			get { return Convert.ToBoolean( GetInt16(KommissionierungsfreigabeFieldID) ); }
			set
			{
				if (value)
				{
					this[KommissionierungsfreigabeFieldID] = (short)-1;
				}
				else
				{
					this[KommissionierungsfreigabeFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Anrede</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A2Anrede
		{
			get { return GetNullableString(A2AnredeFieldID); }
			set { this[A2AnredeFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Anrede</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2AnredeValue
		{
			get { return GetString(A2AnredeFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Name1</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A2Name1
		{
			get { return GetNullableString(A2Name1FieldID); }
			set { this[A2Name1FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Name1</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2Name1Value
		{
			get { return GetString(A2Name1FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Name2</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A2Name2
		{
			get { return GetNullableString(A2Name2FieldID); }
			set { this[A2Name2FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Name2</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2Name2Value
		{
			get { return GetString(A2Name2FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Zusatz</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A2Zusatz
		{
			get { return GetNullableString(A2ZusatzFieldID); }
			set { this[A2ZusatzFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Zusatz</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2ZusatzValue
		{
			get { return GetString(A2ZusatzFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Strasse</c>. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		public string A2Strasse
		{
			get { return GetNullableString(A2StrasseFieldID); }
			set { this[A2StrasseFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Strasse</c> with a "safe" value. <p>Format: Zeichenfolge bis 40 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2StrasseValue
		{
			get { return GetString(A2StrasseFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Land</c>. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		public string A2Land
		{
			get { return GetNullableString(A2LandFieldID); }
			set { this[A2LandFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Land</c> with a "safe" value. <p>Format: Zeichenfolge bis 12 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2LandValue
		{
			get { return GetString(A2LandFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2PLZ</c>. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		public string A2PLZ
		{
			get { return GetNullableString(A2PLZFieldID); }
			set { this[A2PLZFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2PLZ</c> with a "safe" value. <p>Format: Zeichenfolge bis 10 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2PLZValue
		{
			get { return GetString(A2PLZFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>A2Ort</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string A2Ort
		{
			get { return GetNullableString(A2OrtFieldID); }
			set { this[A2OrtFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>A2Ort</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string A2OrtValue
		{
			get { return GetString(A2OrtFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Werkschluessel</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Werkschluessel
		{
			get { return GetNullableString(WerkschluesselFieldID); }
			set { this[WerkschluesselFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Werkschluessel</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WerkschluesselValue
		{
			get { return GetString(WerkschluesselFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Abladestelle</c>. <p>Format: Zeichenfolge bis 255 Zeichen</p>
		/// </summary>
		public string Abladestelle
		{
			get { return GetNullableString(AbladestelleFieldID); }
			set { this[AbladestelleFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Abladestelle</c> with a "safe" value. <p>Format: Zeichenfolge bis 255 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string AbladestelleValue
		{
			get { return GetString(AbladestelleFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>RecalcBrutto</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool RecalcBrutto
		{
			get { return Convert.ToBoolean( GetInt16(RecalcBruttoFieldID) ); }
			set
			{
				if (value)
				{
					this[RecalcBruttoFieldID] = (short)-1;
				}
				else
				{
					this[RecalcBruttoFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>XMLExport</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool XMLExport
		{
			get { return Convert.ToBoolean( GetInt16(XMLExportFieldID) ); }
			set
			{
				if (value)
				{
					this[XMLExportFieldID] = (short)-1;
				}
				else
				{
					this[XMLExportFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>XMLIstExportiert</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool XMLIstExportiert
		{
			get { return Convert.ToBoolean( GetInt16(XMLIstExportiertFieldID) ); }
			set
			{
				if (value)
				{
					this[XMLIstExportiertFieldID] = (short)-1;
				}
				else
				{
					this[XMLIstExportiertFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Bestellreferenz</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string Bestellreferenz
		{
			get { return GetNullableString(BestellreferenzFieldID); }
			set { this[BestellreferenzFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Bestellreferenz</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string BestellreferenzValue
		{
			get { return GetString(BestellreferenzFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Lieferinfo</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public short? Lieferinfo
		{
			get { return GetNullableInt16(LieferinfoFieldID); }
			set { this[LieferinfoFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Lieferinfo</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public short LieferinfoValue
		{
			get { return GetInt16(LieferinfoFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>DruckLieferinfoLieferadressen</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool DruckLieferinfoLieferadressen
		{
			get { return Convert.ToBoolean( GetInt16(DruckLieferinfoLieferadressenFieldID) ); }
			set
			{
				if (value)
				{
					this[DruckLieferinfoLieferadressenFieldID] = (short)-1;
				}
				else
				{
					this[DruckLieferinfoLieferadressenFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>VerkaufschanceID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? VerkaufschanceID
		{
			get { return GetNullableInt32(VerkaufschanceIDFieldID); }
			set { this[VerkaufschanceIDFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>VerkaufschanceID</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int VerkaufschanceIDValue
		{
			get { return GetInt32(VerkaufschanceIDFieldID); }
		}

		/// <summary>
			/// XML data type: string. <p>Format: Unicode-Zeichenfolge bis 1073741823 Zeichen</p>
		/// </summary>
		public string Verkaufschance
		{
			// The ntext column holds Unicode text, up to 1073741823 characters. The varchar
			// columns in this class are limited by the sizes their constants state.
			get { return GetNullableString(VerkaufschanceFieldID); }
			set { this[VerkaufschanceFieldID] = value; }
		}

		/// <summary>
			/// XML data type: string. <p>Format: Unicode-Zeichenfolge bis 1073741823 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string VerkaufschanceValue
		{
			get { return GetString(VerkaufschanceFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>VerkaufschanceInSumme</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool VerkaufschanceInSumme
		{
			get { return Convert.ToBoolean( GetInt16(VerkaufschanceInSummeFieldID) ); }
			set
			{
				if (value)
				{
					this[VerkaufschanceInSummeFieldID] = (short)-1;
				}
				else
				{
					this[VerkaufschanceInSummeFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>SepaLsMandatVersionId</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? SepaLsMandatVersionId
		{
			get { return GetNullableInt32(SepaLsMandatVersionIdFieldID); }
			set { this[SepaLsMandatVersionIdFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>SepaLsMandatVersionId</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int SepaLsMandatVersionIdValue
		{
			get { return GetInt32(SepaLsMandatVersionIdFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSBestellNr</c>. <p>Format: Zeichenfolge bis 100 Zeichen</p>
		/// </summary>
		public string WSBestellNr
		{
			get { return GetNullableString(WSBestellNrFieldID); }
			set { this[WSBestellNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSBestellNr</c> with a "safe" value. <p>Format: Zeichenfolge bis 100 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WSBestellNrValue
		{
			get { return GetString(WSBestellNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSBestellNrProduktportal</c>. <p>Format: Zeichenfolge bis 100 Zeichen</p>
		/// </summary>
		public string WSBestellNrProduktportal
		{
			get { return GetNullableString(WSBestellNrProduktportalFieldID); }
			set { this[WSBestellNrProduktportalFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSBestellNrProduktportal</c> with a "safe" value. <p>Format: Zeichenfolge bis 100 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WSBestellNrProduktportalValue
		{
			get { return GetString(WSBestellNrProduktportalFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSProduktportal</c>. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		public string WSProduktportal
		{
			get { return GetNullableString(WSProduktportalFieldID); }
			set { this[WSProduktportalFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSProduktportal</c> with a "safe" value. <p>Format: Zeichenfolge bis 30 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WSProduktportalValue
		{
			get { return GetString(WSProduktportalFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSKdNr</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string WSKdNr
		{
			get { return GetNullableString(WSKdNrFieldID); }
			set { this[WSKdNrFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSKdNr</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WSKdNrValue
		{
			get { return GetString(WSKdNrFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSEmail</c>. <p>Format: Zeichenfolge bis 60 Zeichen</p>
		/// </summary>
		public string WSEmail
		{
			get { return GetNullableString(WSEmailFieldID); }
			set { this[WSEmailFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSEmail</c> with a "safe" value. <p>Format: Zeichenfolge bis 60 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string WSEmailValue
		{
			get { return GetString(WSEmailFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSNettobetrag</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? WSNettobetrag
		{
			get { return GetNullableDecimal(WSNettobetragFieldID); }
			set { this[WSNettobetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSNettobetrag</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal WSNettobetragValue
		{
			get { return GetDecimal(WSNettobetragFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>WSBruttobetrag</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? WSBruttobetrag
		{
			get { return GetNullableDecimal(WSBruttobetragFieldID); }
			set { this[WSBruttobetragFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>WSBruttobetrag</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal WSBruttobetragValue
		{
			get { return GetDecimal(WSBruttobetragFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>VorID</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int VorID
		{
			// VorID is NOT NULL, so only a non-nullable accessor exists. It is part of the
			// Vorgangskurs index together with Mandant, Belegart, Periode and BelegID.
			get { return GetInt32(VorIDFieldID); }
			set { this[VorIDFieldID] = value; }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Steuertext</c>. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		public string Steuertext
		{
			get { return GetNullableString(SteuertextFieldID); }
			set { this[SteuertextFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>Steuertext</c> with a "safe" value. <p>Format: Zeichenfolge bis 20 Zeichen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public string SteuertextValue
		{
			get { return GetString(SteuertextFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>IstSammelbeleg</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 2 Byte</p>
		/// </summary>
		public bool IstSammelbeleg
		{
			get { return Convert.ToBoolean( GetInt16(IstSammelbelegFieldID) ); }
			set
			{
				if (value)
				{
					this[IstSammelbelegFieldID] = (short)-1;
				}
				else
				{
					this[IstSammelbelegFieldID] = (short)0;
				}
			}
		}

		/// <summary>
		/// Gets or sets the entity expression <c>BruttobetragNichtSkontierfaehig</c>. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		public decimal? BruttobetragNichtSkontierfaehig
		{
			get { return GetNullableDecimal(BruttobetragNichtSkontierfaehigFieldID); }
			set { this[BruttobetragNichtSkontierfaehigFieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>BruttobetragNichtSkontierfaehig</c> with a "safe" value. <p>Format: Dezimalzahl mit 13 Nachpunktstellen</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public decimal BruttobetragNichtSkontierfaehigValue
		{
			get { return GetDecimal(BruttobetragNichtSkontierfaehigFieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>FibuTanVAR3</c>. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		public int? FibuTanVAR3
		{
			get { return GetNullableInt32(FibuTanVAR3FieldID); }
			set { this[FibuTanVAR3FieldID] = value; }
		}

		/// <summary>
		/// Gets the entity expression <c>FibuTanVAR3</c> with a "safe" value. <p>Format: Ganzzahl vorzeichenbehaftet, 4 Byte</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public int FibuTanVAR3Value
		{
			get { return GetInt32(FibuTanVAR3FieldID); }
		}

		/// <summary>
		/// Gets or sets the entity expression <c>Timestamp</c>. <p>Format: Anzahl der Datenänderungen in der Datenbank</p>
		/// </summary>
		[HiddenForDataBinding()]
		[System.ComponentModel.Browsable( false )]
		public byte[] Timestamp
		{
			// The rowversion value is eight bytes, and the database maintains it on every change.
			// The setter exists so that a loaded value can be carried along, not to set a new
			// version.
			get { return GetBytes(TimestampFieldID); }
			set { this[TimestampFieldID] = value; }
		}
		#endregion

		#region	"Public Static Properties"

		/// <summary>
		/// Gets the <c>Type</c> of the behind data entity.
		/// </summary>
		public override Type EntityType
		{
			// The base class uses this type to map the entity. A derived class that does not
			// override it still reports VKBelegeItem.
			get { return typeof( VKBelegeItem ); }
		}
		#endregion

		#region	"Static Methods"

		/// <summary>
		/// Creates a new instance of the <c>VKBelegeItem</c> class. Insert the new row in database.
		/// </summary>
		/// <param name="belID">The BelID passed to the constructor of the object.</param>
		/// <param name="mandant">The Mandant passed to the constructor of the object.</param>
		/// <param name="adapter">The adapter instance.</param>
		public static VKBelegeItem Create(IEntityAdapter adapter, int belID, short mandant)
		{
			// Create only builds the item with its key and attaches the adapter. The row is
			// written by whatever the adapter does with the item afterwards, not inside this
			// method.
			return new VKBelegeItem( belID, mandant ) { Adapter = adapter };
		}

		/// <summary>
		/// Get a <c>VKBelegeItem</c> instance that matches the primary key.
		/// </summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="belID">The <c>VKBelegeItem</c> instance's BelID to satisfy.</param>
		/// <param name="mandant">The <c>VKBelegeItem</c> instance's Mandant to satisfy.</param>
		public static VKBelegeItem Fetch(IEntityAdapter adapter, int belID, short mandant)
		{
			// The default reads without an uncommitted snapshot, meaning false is passed.
			return Fetch(adapter,  belID, mandant, false);
		}

		/// <summary>
		/// Get a <c>VKBelegeItem</c> instance that matches the primary key.
		/// </summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="belID">The <c>VKBelegeItem</c> instance's BelID to satisfy.</param>
		/// <param name="mandant">The <c>VKBelegeItem</c> instance's Mandant to satisfy.</param>
		/// <param name="uncommittedSnapshot">The value indicating a database read or a localdata message pool
		/// or application layer caching read.</param>
		public static VKBelegeItem Fetch(IEntityAdapter adapter, int belID, short mandant, bool uncommittedSnapshot)
		{
			QueryParameterList qpl = new QueryParameterList();
			// The snapshot flag must be set on the list before Fetch runs. The adapter reads it
			// from the parameter list, not from a separate argument.
			qpl.UncommittedSnapshot = uncommittedSnapshot;
			// Both key parts are added as clause parameters, so the query matches on BelID and
			// Mandant together. Passing only one of them could match rows of other Mandant values.
			qpl.AddClauseParameter(BelIDFieldID, belID);
			qpl.AddClauseParameter(MandantFieldID, mandant);

			return Fetch(adapter, qpl);
		}

		/// <summary>
		/// Get a <c>VKBelegeItem</c> instance that matches the specified parameters.
		/// </summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="parameters">The clause and sort definitions.</param>
		public static VKBelegeItem Fetch(IEntityAdapter adapter, QueryParameterList parameters)
		{
			// What is returned when no row matches depends on the adapter's generic Fetch.
			return adapter.Fetch<VKBelegeItem>(parameters);
		}

		/// <summary>
		/// Deletes a <c>VKBelegeItem</c> instance that matches the primary key.
		/// </summary>
		/// <param name="adapter">The adapter instance.</param>
		/// <param name="belID">The <c>VKBelegeItem</c> instance's BelID to satisfy.</param>
		/// <param name="mandant">The <c>VKBelegeItem</c> instance's Mandant to satisfy.</param>
		public static bool Delete( IEntityAdapter adapter, int belID, short mandant)
		{
			// Only the key fields are set, because delete needs nothing beyond the primary key.
			// The item is never fetched first.
			VKBelegeItem item = new VKBelegeItem(belID, mandant);
			// TryDelete reports failure through IsSucceeded rather than letting it surface from
			// this method. Callers get false and no error details.
			return adapter.TryDelete(item).IsSucceeded;
		}
		#endregion
		#region	"Event Handling"

		/// <summary>
		/// Reserved for internal use only.
		/// </summary>
		protected override void UpdateConstrainedData( IEntityItem childEntity )
		{
		}
		#endregion
	}
}

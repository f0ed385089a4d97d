/*
 * Describes twelve database tables as schema objects, with one static factory method for each
 * table. Each method creates a TableInfo from the table name and two true flags. It then registers
 * the columns in order through AddColumn and returns the filled object. Each AddColumn call passes
 * a column name, a zero-based ordinal, a flag, a number, eight more flags and the CLR type of the
 * column's values. The methods share no state and can be called in any order or repeatedly. Each
 * call allocates a new object, so a caller that changes the returned schema changes only its own
 * instance.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main {
 using Renlarex.OfficeLine.Data.Schema;
 
	public partial class MainEntityTableInfo : IEntityTableInfoProvider {

		/// <summary>
		/// Builds ELBELORZahlungenOp with 44 columns, ordinals 0 through 43; Tan, KtoKo, OpNr and
		/// Mandant are the only columns here with the sixth argument set.
		/// </summary>
		public static ITableInfo GetInfoZahlungenOp() {
			// Both constructor flags are true here, as in every factory in this file; the same
			// instance is filled column by column and returned at the end.
			ITableInfo result = new TableInfo("ELBELORZahlungenOp", true, true);
			// In each table the ordinals in the second argument run from 0 without gaps, in call
			// order, so inserting a column in the middle means renumbering every column after it
			// to keep that sequence.
			result.AddColumn("Tan", 0, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("KtoKo", 1, false, 20, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("OpNr", 2, false, 20, false, true, false, false, false, false, false, false,typeof(string));
			// Mandant is the only column name in the file with the tenth argument set, and every
			// Mandant column sets it; its ordinal varies from table to table.
			result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			// The fourth argument is non-zero only on string columns (except Parameter in
			// ELBELORZahlungenStapel), and int, short, decimal and DateTime columns always pass 0;
			// KtoArt passes 1 and starts the run of columns with the fifth argument true.
			result.AddColumn("KtoArt", 4, false, 1, true, false, false, false, false, false, false, false,typeof(string));
			// Vorzeichentausch leaves both the fifth and sixth arguments false, as Anzahlung and
			// Zession do further down.
			result.AddColumn("Vorzeichentausch", 5, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Zahlbetrag", 6, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Skontobetrag", 7, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Rechnungsbetrag", 8, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("OpDatum", 9, false, 0, true, false, false, false, false, false, false, false,typeof(System.DateTime));
			result.AddColumn("Faelligkeit", 10, false, 0, true, false, false, false, false, false, false, false,typeof(System.DateTime));
			result.AddColumn("SkontoFaelligkeit1", 11, false, 0, true, false, false, false, false, false, false, false,typeof(System.DateTime));
			result.AddColumn("SkontoFaelligkeit2", 12, false, 0, true, false, false, false, false, false, false, false,typeof(System.DateTime));
			// Columns 13 to 19 repeat the names, fourth arguments and types of columns 0 and 2 to
			// 7 of ELBELORZahlungskonditionen, so changing one of those values in only one method
			// makes the two tables differ.
			result.AddColumn("Zahlungskond", 13, false, 10, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Inkassoart", 14, false, 10, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Nettobedingung", 15, false, 255, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Skontobedingung1", 16, false, 255, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Skontobedingung2", 17, false, 255, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Skontoprozent1", 18, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Skontoprozent2", 19, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("KKGesellschaft", 20, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("KKNummer", 21, false, 20, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("KKGueltigkeit", 22, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("KKInhaber", 23, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("KKGenehmigung", 24, false, 20, true, false, false, false, false, false, false, false,typeof(string));
			// Azv passes 1400 as its fourth argument, the largest value used anywhere in this
			// file.
			result.AddColumn("Azv", 25, false, 1400, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Mahnstufe", 26, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Vertreter", 27, false, 10, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Referenz", 28, false, 27, true, false, false, false, false, false, false, false,typeof(string));
			// Anzahlung and Zession set the fifth argument false, unlike Steuercode between them,
			// which sets it true.
			result.AddColumn("Anzahlung", 29, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Steuercode", 30, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Zession", 31, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("ZessionDatum", 32, false, 0, true, false, false, false, false, false, false, false,typeof(System.DateTime));
			result.AddColumn("Zessionar", 33, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("TmpAdresse", 34, false, 0, true, false, false, false, false, false, false, false,typeof(int));
			result.AddColumn("TmpWkz", 35, false, 3, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("TmpGruppe", 36, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Journal", 37, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("TmpSchluessel", 38, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("MandatsNummer", 39, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("SRechnungNichtSkontierfaehig", 40, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
result.AddColumn("SZahlung", 41, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("SSkonto", 42, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			// Timestamp closes every table as a byte[] column, and it is the only column with the
			// third and eighth arguments true; its ordinal equals the column count minus one, so
			// it shifts whenever a column is added.
			result.AddColumn("Timestamp", 43, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZahlungenStapel with 13 columns, ordinals 0 to 12; Stapel and Mandant
		/// carry the sixth argument.
		/// </summary>
		public static ITableInfo GetInfoZahlungenStapel() {
			ITableInfo result = new TableInfo("ELBELORZahlungenStapel", true, true);
			// Stapel is one of four columns in the file with the ninth argument set, alongside
			// Vorschlag, ZessionarID and the ZuschlagID of ELBELORZuschlagsarten; each of them is
			// an int at ordinal 0.
			result.AddColumn("Stapel", 0, false, 0, false, true, false, false, true, false, false, false,typeof(int));
			result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Hausbank", 2, false, 10, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Zahlungsweg", 3, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Zahlungsdatum", 4, false, 0, true, false, false, false, false, false, false, false,typeof(System.DateTime));
			result.AddColumn("Bezeichnung", 5, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Status", 6, false, 0, true, false, false, false, false, false, false, false,typeof(int));
			// Lastschrift, Verarbeitet and Gebucht are shorts with the fifth argument false, the
			// same pattern as Lastschrift in ELBELORZahlungenVorschlaege.
			result.AddColumn("Lastschrift", 7, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Verarbeitet", 8, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Gebucht", 9, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			// Parameter is the only string column whose fourth argument is 0, and it is the only
			// column in the file with the twelfth argument true.
			result.AddColumn("Parameter", 10, false, 0, true, false, false, false, false, false, false, true,typeof(string));
			result.AddColumn("Bemerkung", 11, false, 30, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZahlungenVorschlaege with eight columns; every column sets the fifth
		/// argument false, so its Bezeichnung differs from most other Bezeichnung columns here,
		/// which set it true.
		/// </summary>
		public static ITableInfo GetInfoZahlungenVorschlaege() {
			ITableInfo result = new TableInfo("ELBELORZahlungenVorschlaege", true, true);
			result.AddColumn("Vorschlag", 0, false, 0, false, true, false, false, true, false, false, false,typeof(int));
			result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Benutzer", 2, false, 128, false, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Bezeichnung", 3, false, 50, false, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Erstellung", 4, false, 0, false, false, false, false, false, false, false, false,typeof(System.DateTime));
			result.AddColumn("Lastschrift", 5, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Manuell", 6, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZahlungskonditionen with nine columns; it is one of two tables without a
		/// Mandant column, the other being tELBELORAbfMainErfassungZuschlag, and only Zahlungskond
		/// carries the sixth argument.
		/// </summary>
		public static ITableInfo GetInfoZahlungskonditionen() {
			ITableInfo result = new TableInfo("ELBELORZahlungskonditionen", true, true);
			result.AddColumn("Zahlungskond", 0, false, 10, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Inkassoart", 2, false, 10, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Nettobedingung", 3, false, 255, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Skontobedingung1", 4, false, 255, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Skontobedingung2", 5, false, 255, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Skontoprozent1", 6, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Skontoprozent2", 7, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZessionare with five columns; ZessionarID and Mandant carry the sixth
		/// argument, and Bezeichnung and Zessionstext both leave the fifth argument false.
		/// </summary>
		public static ITableInfo GetInfoZessionare() {
			ITableInfo result = new TableInfo("ELBELORZessionare", true, true);
			result.AddColumn("ZessionarID", 0, false, 0, false, true, false, false, true, false, false, false,typeof(int));
			result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Bezeichnung", 2, false, 50, false, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Zessionstext", 3, false, 200, false, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZubehoergruppen with four columns; the string Zubehoergruppe and Mandant
		/// carry the sixth argument, and no column sets the ninth.
		/// </summary>
		public static ITableInfo GetInfoZubehoergruppen() {
			ITableInfo result = new TableInfo("ELBELORZubehoergruppen", true, true);
			result.AddColumn("Zubehoergruppe", 0, false, 15, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZusammenfassendeMeldung with twelve columns; it is the only table whose
		/// sixth-argument columns are not contiguous, because ordinals 0 to 7 and ZM at 10 set it
		/// while the decimals EW and FW at 8 and 9 do not.
		/// </summary>
		public static ITableInfo GetInfoZusammenfassendeMeldung() {
			ITableInfo result = new TableInfo("ELBELORZusammenfassendeMeldung", true, true);
			result.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Jahr", 1, false, 0, false, true, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Meldezeitraum", 2, false, 0, false, true, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Berichtigung", 3, false, 0, false, true, false, false, false, false, false, false,typeof(short));
			// EUUStID and EUDreiecksgeschaeft are strings with fourth arguments 15 and 1, and WKz
			// below uses 3, the same value as TmpWkz in ELBELORZahlungenOp.
			result.AddColumn("EUUStID", 4, false, 15, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("EUDreiecksgeschaeft", 5, false, 1, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Periode", 6, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("WKz", 7, false, 3, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("EW", 8, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("FW", 9, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			// ZM follows two columns without the sixth argument; moving it next to the other
			// flagged columns would change its ordinal and those of EW, FW and Timestamp.
			result.AddColumn("ZM", 10, false, 0, false, true, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZuschlagsarten with fourteen columns, ordinals 0 to 13; ZuschlagID and
		/// Mandant carry the sixth argument.
		/// </summary>
		public static ITableInfo GetInfoZuschlagsarten() {
			ITableInfo result = new TableInfo("ELBELORZuschlagsarten", true, true);
			// This ZuschlagID sets the ninth argument, while the int ZuschlagID columns of the
			// Details, Gruppen and temporary tables below leave it false.
			result.AddColumn("ZuschlagID", 0, false, 0, false, true, false, false, true, false, false, false,typeof(int));
			result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Zuschlagsart", 2, false, 20, false, false, false, false, false, false, false, false,typeof(string));
			// Artikelnummer passes 31 and Obligatorisch sets the fifth argument true, whereas
			// columns 5 to 12, from Preiskennzeichen to Verwenden, all set it false.
			result.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Obligatorisch", 4, false, 0, true, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Preiskennzeichen", 5, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Berechnung", 6, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Grundlage", 7, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Intrastat", 8, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			// InlandKostenAnteil is the only decimal column in this table.
			result.AddColumn("InlandKostenAnteil", 9, false, 0, false, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("RechnungswertAufteilen", 10, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("StatistikwertAufteilen", 11, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Verwenden", 12, false, 0, false, false, false, false, false, false, false, false,typeof(short));
			result.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZuschlagsartenDetails; ZuschlagID, the decimal AbWert and Mandant all
		/// carry the sixth argument, and Zuschlagswert is the only other data column.
		/// </summary>
		public static ITableInfo GetInfoZuschlagsartenDetails() {
			ITableInfo result = new TableInfo("ELBELORZuschlagsartenDetails", true, true);
			result.AddColumn("ZuschlagID", 0, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("AbWert", 1, false, 0, false, true, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Zuschlagswert", 3, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
			result.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds ELBELORZuschlagsartenGruppen, where every column before Timestamp carries the
		/// sixth argument and the table has no further data columns.
		/// </summary>
		public static ITableInfo GetInfoZuschlagsartenGruppen() {
			ITableInfo result = new TableInfo("ELBELORZuschlagsartenGruppen", true, true);
			result.AddColumn("ZuschlagID", 0, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("Gruppe", 1, false, 10, false, true, false, false, false, false, false, false,typeof(string));
			// Typ is an int here, while tELBELORAbfMainErfassungZuschlag declares its Typ as a
			// short.
			result.AddColumn("Typ", 2, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds tELBELORAbfArtGrpListeSortiert with eleven columns; like the other table whose
		/// name starts with t, it begins with an int ConnID, and its first five columns carry the
		/// sixth argument.
		/// </summary>
		public static ITableInfo GetInfoTempAbfArtGrpListeSortiert() {
			ITableInfo result = new TableInfo("tELBELORAbfArtGrpListeSortiert", true, true);
			result.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			// Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe are strings with fourth
			// argument 15, the same as Zubehoergruppe, and Mandant sits among them at ordinal 3.
			result.AddColumn("Artikelgruppe", 1, false, 15, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Hauptartikelgruppe", 2, false, 15, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false,typeof(short));
			result.AddColumn("Vaterartikelgruppe", 4, false, 15, false, true, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Ausgabe", 5, false, 40, true, false, false, false, false, false, false, false,typeof(string));
			result.AddColumn("Bezeichnung", 6, false, 50, true, false, false, false, false, false, false, false,typeof(string));
			// SortIndex and TempSelectKey are the int columns here with the fifth argument true,
			// while ConnID, the other int, sets it false.
			result.AddColumn("SortIndex", 7, false, 0, true, false, false, false, false, false, false, false,typeof(int));
			result.AddColumn("Lieferant", 8, false, 20, true, false, false, false, false, false, false, false,typeof(string));
result.AddColumn("TempSelectKey", 9, false, 0, true, false, false, false, false, false, false, false,typeof(int));
result.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
		/// <summary>
		/// Builds tELBELORAbfMainErfassungZuschlag with 22 columns, ordinals 0 to 21, and no
		/// Mandant column; ConnID, Typ, VorPosID, ZuschlagID and Steuerperiode carry the sixth
		/// argument.
		/// </summary>
		public static ITableInfo GetInfoTempAbfMainErfassungZuschlag() {
			ITableInfo result = new TableInfo("tELBELORAbfMainErfassungZuschlag", true, true);
			result.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false,typeof(short));
			result.AddColumn("VorPosID", 2, false, 0, false, true, false, false, false, false, false, false,typeof(int));
			result.AddColumn("ZuschlagID", 3, false, 0, false, true, false, false, false, false, false, false,typeof(int));
result.AddColumn("Steuerperiode", 4, false, 0, false, true, false, false, false, false, false, false,typeof(int));
result.AddColumn("Zuschlag", 5, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
result.AddColumn("ZuschlagIntern", 6, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
// AbWert here sets the fifth argument true and the sixth false, the reverse of AbWert in
// ELBELORZuschlagsartenDetails.
result.AddColumn("AbWert", 7, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
result.AddColumn("Sortierung", 8, false, 0, true, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("Erloescode", 9, false, 0, true, false, false, false, false, false, false, false,typeof(short));
// Sachkonto is the only string column in this table, with fourth argument 20.
result.AddColumn("Sachkonto", 10, false, 20, true, false, false, false, false, false, false, false,typeof(string));
result.AddColumn("Steuerklasse", 11, false, 0, true, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("Steuercode", 12, false, 0, true, false, false, false, false, false, false, false,typeof(short));
// Steuercode and SteuercodeAlt are adjacent shorts whose arguments are identical apart from name
// and ordinal.
result.AddColumn("SteuercodeAlt", 13, false, 0, true, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("Steuerbetrag", 14, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
result.AddColumn("GGBerechnet", 15, false, 0, true, false, false, false, false, false, false, false,typeof(decimal));
// GGErfuelltProjekt, ReverseCharge and IstSkontierfaehig are the only shorts from ordinal 8 onward
// that set the fifth argument false; Sortierung, Erloescode, Steuerklasse, both Steuercode
// columns, SCKennzeichen and Besteuerungsart set it true.
result.AddColumn("GGErfuelltProjekt", 16, false, 0, false, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("SCKennzeichen", 17, false, 0, true, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("ReverseCharge", 18, false, 0, false, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("Besteuerungsart", 19, false, 0, true, false, false, false, false, false, false, false,typeof(short));
result.AddColumn("IstSkontierfaehig", 20, false, 0, false, false, false, false, false, false, false, false,typeof(short));
// Timestamp at ordinal 21 ends this table with the same argument pattern as in every other factory
// here.
result.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false,typeof(byte[]));
			return result;
		}
	}
}

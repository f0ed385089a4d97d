/*
 * Builds column metadata for a set of database tables, with one static factory method per table
 * and a new ITableInfo returned on every call. Each method runs the same three steps: it
 * constructs a TableInfo from the full table name and two true flags, registers every column
 * through AddColumn in ordinal order starting at zero, and returns the object. The methods share
 * no state and need no call order. Each table name is the method name with the GetInfo prefix
 * replaced by KHK, so GetInfoIVZaehlergruppen describes KHKIVZaehlergruppen. In this file the
 * partial class adds only these static methods to its two provider interfaces.
 */
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Nine columns at ordinals 0 to 8. The second flag after the length argument is set on the
		/// six leading columns, ZaehllisteID through IVBestandsID, and cleared on the two counts
		/// and Timestamp. The serial-number tables below reuse this column list but clear that flag
		/// on BestandsID and IVBestandsID, so the two layouts differ in more than one column name.
		/// </summary>
		public static ITableInfo GetInfoIVBelegePositionenChargen() {
			ITableInfo info = new TableInfo("KHKIVBelegePositionenChargen", true, true);
			// AddColumn takes the column name, its ordinal, a flag, a length, eight more flags and
			// the CLR type, in that order. In every method here the ordinals run from 0 with no
			// gaps and Timestamp takes the highest one, so a new column keeps that pattern only if
			// Timestamp moves to the next number.
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Mandant appears in every table in this file. It is the only column whose sixth flag
			// after the length is set.
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Positive lengths occur only on string columns, for example 50 for Charge. The int,
			// short, decimal and byte[] columns all pass 0.
			info.AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BestandsID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("IVBestandsID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// The first flag after the length is set on both decimal amounts and on none of the
			// six leading columns before them. Throughout the file, no column sets this flag
			// together with the second flag after the length.
			info.AddColumn("Gezaehlt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lagerbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Every Timestamp column sets both the flag before the length and the fourth flag
			// after it, and no other column in the file uses that combination.
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// At 35 columns (ordinals 0 to 34) this is the widest table here, yet only its first three
		/// columns carry the second flag after the length. Most of the remaining columns set the
		/// first flag after the length instead.
		/// </summary>
		public static ITableInfo GetInfoIVBelegePositionenHistorie() {
			ITableInfo info = new TableInfo("KHKIVBelegePositionenHistorie", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// String lengths in this table vary per column, from 5 for the unit columns to 150 for
			// Variantenbezeichnung. Artikelnummer uses 31.
			info.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Matchcode", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Istbestand", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Buchbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Differenz", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lagermengeneinheit", 9, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("LetzterEK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MittlererEK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("KalkulatorischerEK", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Artikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Hauptartikelgruppe", 14, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Vaterartikelgruppe", 15, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("EANNummer", 16, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			// PlatzID and the short columns at ordinals 24 to 27 and 29 are the only non-leading
			// columns in this table with every flag cleared. Sperrstatus at ordinal 28 differs
			// from its neighbours by setting the first flag after the length.
			info.AddColumn("PlatzID", 17, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Platzbezeichnung", 18, false, 110, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Lagerkennung", 19, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Dimension1", 20, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Dimension2", 21, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Dimension3", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Bewertungssatz", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("BewertungGeaendert", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Ladenhueter", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Chargenpflichtig", 26, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Seriennrpflichtig", 27, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Sperrstatus", 28, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("InventurmethodePos", 29, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Basismengeneinheit", 30, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("UmrechnungsFaktorLME", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Variantenbezeichnung", 32, false, 150, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Entnahmeverfahren", 33, false, 6, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 34, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Has the same nine-column shape as the charge table, with Seriennummer in place of
		/// Charge. Here only the first four columns carry the second flag after the length, so
		/// BestandsID and IVBestandsID are treated like ordinary columns.
		/// </summary>
		public static ITableInfo GetInfoIVBelegePositionenSerienNr() {
			ITableInfo info = new TableInfo("KHKIVBelegePositionenSerienNr", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Seriennummer", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BestandsID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("IVBestandsID", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Gezaehlt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lagerbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Matches GetInfoIVBelegePositionenSerienNr column for column, and only the table name
		/// differs. The two methods share no code, so a column change made in one does not reach
		/// the other.
		/// </summary>
		public static ITableInfo GetInfoIVBelegePosSerienNrHistorie() {
			ITableInfo info = new TableInfo("KHKIVBelegePosSerienNrHistorie", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Seriennummer", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BestandsID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("IVBestandsID", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Gezaehlt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lagerbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// BestandsID and IVBestandsID sit at ordinals 2 and 3, ahead of Mandant. This puts Mandant
		/// at ordinal 4 instead of 2 as in the tables above, so code that reads columns by ordinal
		/// cannot assume one Mandant position across tables.
		/// </summary>
		public static ITableInfo GetInfoIVBelegePosZugangKnHistorie() {
			ITableInfo info = new TableInfo("KHKIVBelegePosZugangKnHistorie", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BestandsID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("IVBestandsID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Zugangskennung", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Gezaehlt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lagerbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Identical to GetInfoIVBelegePosZugangKnHistorie except on IVBestandsID, which here also
		/// sets the fifth flag after the length.
		/// </summary>
		public static ITableInfo GetInfoIVBelegePosZugangskennung() {
			ITableInfo info = new TableInfo("KHKIVBelegePosZugangskennung", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BestandsID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// In this file, the fifth flag after the length is set only here, on KorrekturID and
			// on KommissionierID.
			info.AddColumn("IVBestandsID", 3, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Zugangskennung", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Gezaehlt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Lagerbestand", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Only KorrekturID and Mandant carry the second flag after the length. ZaehllisteID and
		/// Position also appear here, but unlike in the position tables they set only the first
		/// flag after the length.
		/// </summary>
		public static ITableInfo GetInfoIVKorrekturen() {
			ITableInfo info = new TableInfo("KHKIVKorrekturen", true, true);
			info.AddColumn("KorrekturID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("ZaehllisteID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Korrekturdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Benutzer", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Status", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// Beschreibung is one of just two string columns with length 0, and both of them (this
			// one and Memo) also set the last flag before the type.
			info.AddColumn("Beschreibung", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Three leading columns carry the second flag after the length, and Timestamp follows at
		/// ordinal 3.
		/// </summary>
		public static ITableInfo GetInfoIVZaehlergruppen() {
			ITableInfo info = new TableInfo("KHKIVZaehlergruppen", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Zaehler", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Repeats the key columns of GetInfoIVZaehlergruppen and adds Zaehlerbezeichnung at
		/// ordinal 3. That pushes Timestamp from 3 to 4, so the two tables do not line up beyond
		/// the first three ordinals.
		/// </summary>
		public static ITableInfo GetInfoIVZaehlergruppenHistorie() {
			ITableInfo info = new TableInfo("KHKIVZaehlergruppenHistorie", true, true);
			info.AddColumn("ZaehllisteID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Zaehler", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Zaehlerbezeichnung", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Unlike the tables above, the leading columns are a 20-character string Belegart plus
		/// Mandant. Several string columns here, such as Bezeichnung, Gegenkonto and Typ, clear
		/// every flag, while the optional-looking ones set the first flag after the length.
		/// </summary>
		public static ITableInfo GetInfoKBBelegarten() {
			ITableInfo info = new TableInfo("KHKKBBelegarten", true, true);
			info.AddColumn("Belegart", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Bezeichnung", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Gegenkonto", 3, false, 20, false, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("KstTraeger", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("KstStelle", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Typ has length 1, the shortest declared length in the file.
			info.AddColumn("Typ", 6, false, 1, false, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Buchungstext", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Steuercode", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Steuerart", 9, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("IstVersteuerteAnzahlung", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// Memo has the same settings as Beschreibung in GetInfoIVKorrekturen: a string with
			// length 0 and the last flag set.
			info.AddColumn("Memo", 11, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("Aktiv", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Two leading columns are flagged: a 10-character string Kasse and Mandant. The decimal
		/// Bestand clears every flag, in contrast to the decimal amounts in the inventory tables,
		/// which set the first flag after the length.
		/// </summary>
		public static ITableInfo GetInfoKBKassen() {
			ITableInfo info = new TableInfo("KHKKBKassen", true, true);
			info.AddColumn("Kasse", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Bezeichnung", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("SaKto", 3, false, 20, false, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Wkz", 4, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Eroeffnungsdatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Bestand", 6, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("NegativerBestandZulaessig", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Buchungskreis", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Sitzungsname", 9, false, 50, false, false, false, false, false, false, false, false, typeof(string));
			// GedrucktBis and ReweUebergabeBis are int columns that set the first flag after the
			// length. Nothing else in this table besides Wkz, Eroeffnungsdatum and Memo does so.
			info.AddColumn("GedrucktBis", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("ReweUebergabeBis", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Memo", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("Aktiv", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// KommissionierID sets the same flags as KorrekturID: the second and fifth after the
		/// length. The five int reference columns and the three decimal quantities after Mandant
		/// set only the first flag after the length.
		/// </summary>
		public static ITableInfo GetInfoKommissionierung() {
			ITableInfo info = new TableInfo("KHKKommissionierung", true, true);
			info.AddColumn("KommissionierID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("BelPosID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosStID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VorID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("MengeBasisZuPicken", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MengeBasisGepickt", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MengeBasisGeliefert", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}

		/// <summary>
		/// Mandant is the only column here that carries the second flag after the length, and it
		/// sits at ordinal 0. The four short columns after it clear every flag, and Timestamp
		/// closes the list at ordinal 5.
		/// </summary>
		public static ITableInfo GetInfoKonsolidierung() {
			ITableInfo info = new TableInfo("KHKKonsolidierung", true, true);
			info.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("SavePWD", 1, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("KonsKostenrechnung", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("KonsAnlagenbuchhaltung", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("KonsPlanung", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			
			return info;
		}
	}
}

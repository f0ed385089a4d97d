/*
 * Each static method here builds and returns a new table description for one stored table, and
 * nothing is cached or shared between calls, so the methods can be called in any order. Each
 * method constructs a TableInfo from a table name and two true flags, then calls AddColumn once
 * per column. Each call passes a name, a position, eleven flags, a number that is nonzero only on
 * string columns, and the column's CLR type. Positions start at 0 and rise by one with no gaps.
 * The import tables begin with Id, StapelPosId and Mandant at positions 0 to 2, and every table
 * ends with a byte[] Timestamp. ELBELOREdiNormen instead begins with Norm, Adressat and Mandant.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Schema;

public partial class MainEntityTableInfo
{
	/// <summary>
	/// Describes record type 518: the three leading columns, then three text columns, then
	/// Timestamp at position 6.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz518()
	{
		// The two true arguments after the table name have these same values in every method of
		// this file.
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz518", true, true);
		// In each import table, Id is the only column with the sixth or eleventh flag set. It
		// shares the third flag with Timestamp alone.
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		// Mandant is the only column with the tenth flag set, and that holds in every table here,
		// including ELBELOREdiNormen.
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		// The fourth argument is nonzero in this file only on string columns. Here it is 40 on
		// each text column, against 0 on Id, StapelPosId and Mandant.
		t.AddColumn("Lieferabruf_Text_1", 3, false, 40, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Lieferabruf_Text_2", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Lieferabruf_Text_3", 5, false, 40, true, false, false, false, false, false, false, false, typeof(string));
		// Timestamp is the only column in every table here with the eighth flag set. Because
		// positions run without gaps, inserting a column before it shifts its position up by one,
		// for example from 6 to 7 in this layout.
		t.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 519. Eight short Zaehler columns, named after record types 511 to 519
	/// with no Zaehler516, fill positions 3 to 10, and Timestamp follows at 11.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz519()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz519", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		// Every Zaehler column has numeric argument 0 and type short, so a value beyond 32767
		// cannot be held in these columns.
		t.AddColumn("Zaehler511", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler512", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler513", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler514", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler515", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler517", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler518", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler519", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 551: two nine-wide string columns, two int columns and two DateTime
	/// columns after the leading three, with Timestamp at 9.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz551()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz551", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		t.AddColumn("Kundennummer", 3, false, 9, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Lieferantennummer", 4, false, 9, true, false, false, false, false, false, false, false, typeof(string));
		// Uebertragungsnummer_alt and Uebertragungsnummer_neu are plain int columns, so the
		// numeric argument is 0 even though they may arrive as text in the import.
		t.AddColumn("Uebertragungsnummer_alt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Uebertragungsnummer_neu", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		// Both date columns of this record are typed DateTime. Record 554 instead stores its
		// Abrufdatum values as six-wide strings, so dates from the two record types arrive as
		// different CLR types.
		t.AddColumn("Uebertragungsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Datum_Nullstellung_Eingangsfortschrittszahl", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 552, the widest layout here after 553 and 554, with 18 columns at
	/// positions 0 to 17.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz552()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz552", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		// Werk_Kunde takes numeric argument 3, and Sachnummer_Kunde and Sachnummer_Lieferant each
		// take 22. The same 22 appears on the Sachnummer and Packmittelnummer columns of records
		// 555 and 556.
		t.AddColumn("Werk_Kunde", 3, false, 3, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Feinabrufnummer_neu", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Feinabrufdatum_neu", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Sachnummer_Kunde", 6, false, 22, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Sachnummer_Lieferant", 7, false, 22, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abladestelle", 8, false, 5, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Lagerort_Kunde", 9, false, 7, true, false, false, false, false, false, false, false, typeof(string));
		// Kritischer_Bestand, Verwendungsschluessel and Terminschluessel are all string columns
		// with numeric argument 1.
		t.AddColumn("Kritischer_Bestand", 10, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Verwendungsschluessel", 11, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		// From position 3 on, FABHorizont and Fortschrittszahlendifferenz at 15 are the only
		// columns of this table with the fifth flag false; their neighbours all have it true.
		t.AddColumn("FABHorizont", 12, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Terminschluessel", 13, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		// AbschlussBestellnummer takes 50, the largest numeric argument among the import tables
		// except the 40 used for text columns and 22 used for part numbers.
		t.AddColumn("AbschlussBestellnummer", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Fortschrittszahlendifferenz", 15, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Verbrauchsstelle", 16, false, 14, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 553: Eingangsfortschrittszahl at 3, then three slots of five columns
	/// each. Each slot holds Eintreffdatum, Lieferscheinnummer, Lieferscheindatum, Liefermenge and
	/// Lieferstatus.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz553()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz553", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		// The name is spelled StapelPosID here, while the other import tables in this file use
		// StapelPosId.
		t.AddColumn("StapelPosID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		// Eingangsfortschrittszahl is the only column from position 3 on in this table with the
		// fifth flag false.
		t.AddColumn("Eingangsfortschrittszahl", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		// Slot n starts at 4 + 5 * (n - 1). For example, slot 2 starts at 9 and slot 3 runs from
		// 14 to 18, which puts Timestamp at 19.
		t.AddColumn("Eintreffdatum_1", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Lieferscheinnummer_1", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Lieferscheindatum_1", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Liefermenge_1", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Lieferstatus_1", 8, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Eintreffdatum_2", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Lieferscheinnummer_2", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Lieferscheindatum_2", 11, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Liefermenge_2", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Lieferstatus_2", 13, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Eintreffdatum_3", 14, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Lieferscheinnummer_3", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Lieferscheindatum_3", 16, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
		t.AddColumn("Liefermenge_3", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Lieferstatus_3", 18, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Record type 554 holds up to six call-off slots of five columns each: date, time, quantity,
	/// demand status and ELBELORBelPosId. Slot n starts at position 3 + 5 * (n - 1). For example,
	/// slot 6 starts at 28 and ends at 32, and Timestamp follows at 33.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz554()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz554", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		// Abrufdatum and Abrufzeit are strings with numeric arguments 6 and 4, unlike the DateTime
		// date columns of records 551 to 553.
		t.AddColumn("Abrufdatum_1", 3, false, 6, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufzeit_1", 4, false, 4, true, false, false, false, false, false, false, false, typeof(string));
		// Abrufmenge is an int with argument 0, while Bedarfsstatus in the next call is a one-wide
		// string, following the same width pattern as Lieferstatus in record 553.
		t.AddColumn("Abrufmenge_1", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Bedarfsstatus_1", 6, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		// The ELBELORBelPosId columns have their fifth flag false, while the other four columns of
		// each slot have it true.
		t.AddColumn("ELBELORBelPosId_1", 7, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Abrufdatum_2", 8, false, 6, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufzeit_2", 9, false, 4, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufmenge_2", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Bedarfsstatus_2", 11, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("ELBELORBelPosId_2", 12, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Abrufdatum_3", 13, false, 6, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufzeit_3", 14, false, 4, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufmenge_3", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Bedarfsstatus_3", 16, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("ELBELORBelPosId_3", 17, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Abrufdatum_4", 18, false, 6, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufzeit_4", 19, false, 4, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufmenge_4", 20, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Bedarfsstatus_4", 21, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("ELBELORBelPosId_4", 22, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Abrufdatum_5", 23, false, 6, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufzeit_5", 24, false, 4, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufmenge_5", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Bedarfsstatus_5", 26, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("ELBELORBelPosId_5", 27, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Abrufdatum_6", 28, false, 6, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufzeit_6", 29, false, 4, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Abrufmenge_6", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Bedarfsstatus_6", 31, false, 1, true, false, false, false, false, false, false, false, typeof(string));
		// A seventh slot would follow the same formula, starting at 33 and ending at 37, and would
		// move Timestamp from 33 to 38.
		t.AddColumn("ELBELORBelPosId_6", 32, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Timestamp", 33, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 555: one nine-wide and one 22-wide string column plus an int column,
	/// with Timestamp at 6.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz555()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz555", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		t.AddColumn("Zwischenlieferant", 3, false, 9, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Ergaenzende_Sachnummer", 4, false, 22, true, false, false, false, false, false, false, false, typeof(string));
		// This int column has the fifth flag true, unlike Eingangsfortschrittszahl in record 553,
		// which has it false.
		t.AddColumn("Zur_Nullstellung_Erreichte_Fortschrittszahl", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 556: two 22-wide string columns and an int column, with Timestamp at
	/// 6.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz556()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz556", true, true);
		// The key column is named ID in capitals here, unlike Id in the other import tables. Its
		// position and flags match theirs.
		t.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		t.AddColumn("Packmittelnummer_Kunde", 3, false, 22, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Packmittelnummer_Lieferant", 4, false, 22, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Fuellmenge_Soll", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 557. Its columns, positions, flags, numeric arguments and types are
	/// identical to record 518, and only the table name differs, so a change to one layout does not
	/// carry over to the other.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz557()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz557", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		t.AddColumn("Lieferabruf_Text_1", 3, false, 40, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Lieferabruf_Text_2", 4, false, 40, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Lieferabruf_Text_3", 5, false, 40, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes record type 559, laid out like 519. It has eight short Zaehler columns named after
	/// record types 551 to 559, with no Zaehler558, at positions 3 to 10, and Timestamp at 11.
	/// </summary>
	public static ITableInfo GetInfoEdiImportVDASatz559()
	{
		ITableInfo t = new TableInfo("ELBELOREdiImportVDASatz559", true, true);
		t.AddColumn("Id", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
		t.AddColumn("StapelPosId", 1, false, 0, false, false, false, false, false, false, false, false, typeof(int));
		t.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(short));
		t.AddColumn("Zaehler551", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler552", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler553", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler554", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler555", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler556", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler557", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Zaehler559", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

	/// <summary>
	/// Describes ELBELOREdiNormen, the one table here without Id or StapelPosId. No column in it
	/// has the eleventh flag set.
	/// </summary>
	public static ITableInfo GetInfoEdiNormen()
	{
		ITableInfo t = new TableInfo("ELBELOREdiNormen", true, true);
		// Norm, Adressat and Mandant are the three columns here with the sixth flag set, a flag
		// that only Id carries in the import tables.
		t.AddColumn("Norm", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
		t.AddColumn("Adressat", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
		// Mandant stays at position 2 as in the import tables, but here it also carries the sixth
		// flag.
		t.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
		t.AddColumn("Beschreibung", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("DFUEPfad", 4, false, 128, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("DFUEPrefix", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
		// Satzlaenge is a short with numeric argument 0 and the fifth flag true.
		t.AddColumn("Satzlaenge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("Konverter", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
		// ExportImport and IstSatzendeCrLf are shorts with the fifth flag false, as are Norm,
		// Adressat and Mandant.
		t.AddColumn("ExportImport", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("IstSatzendeCrLf", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
		t.AddColumn("ShellCmd", 10, false, 100, true, false, false, false, false, false, false, false, typeof(string));
		// DFUEPfadExport and DFUEPrefixExport at 11 and 12 use the same type and numeric argument
		// of 128 as DFUEPfad and DFUEPrefix at 4 and 5.
		t.AddColumn("DFUEPfadExport", 11, false, 128, true, false, false, false, false, false, false, false, typeof(string));
		t.AddColumn("DFUEPrefixExport", 12, false, 128, true, false, false, false, false, false, false, false, typeof(string));
		// Timestamp ends this table at position 13, with the same arguments as in every import
		// table.
		t.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
		return t;
	}

}

}

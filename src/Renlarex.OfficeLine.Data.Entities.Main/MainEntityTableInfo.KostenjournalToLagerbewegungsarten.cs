/*
 * Builds the column metadata for twelve tables, one static method per table. Each method creates a
 * fresh TableInfo with the table name and two true flags, adds its columns in order with positions
 * counting up from 0, and returns the result. The methods share no state and need no call order,
 * so each call returns an independent object. Every table ends with a Timestamp column of type
 * byte[] in the last position. Every table except KHKLagerbewegungsarten has a Mandant column of
 * type short whose tenth argument is true.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>
	/// Hinterlegt die Meta-Information zu den BusinessObjekten des Programms.
	/// </summary>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Builds KHKKostenjournal with 21 columns at positions 0 to 20. It matches
		/// GetInfoKostenjournalBG column for column, except for SDivID at 19, which pushes
		/// Timestamp to 20.
		/// </summary>
		public static ITableInfo GetInfoKostenjournal()
		{
			// Each call uses its own new instance, so a caller that changes the returned object
			// does not affect results from later calls.
			ITableInfo tableInfo = new TableInfo("KHKKostenjournal", true, true);
			// ID is the first column and the only one here whose sixth argument is true; its third
			// and eleventh arguments are also true. Besides ID, only Timestamp has the third
			// argument true.
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			tableInfo.AddColumn("Tan", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Mandant follows the pattern used throughout this file: length 0 and the tenth
			// argument true, which no non-Mandant column has.
			tableInfo.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Journal", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Periode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// The fourth argument is the length. The cost-centre, cost-unit and account strings
			// KstStelle, KstTraeger and SaKto all use 20, here and in the other tables, so a
			// length change should be made in every table together.
			tableInfo.AddColumn("KstStelle", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("KstTraeger", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SaKto", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Anlagenbuchung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Anlage", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Buchungsdatum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Buchungstext", 11, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			// Buchungsmemo has length 0 and its last flag true, which sets it apart from the sized
			// text column Buchungstext with 255. Every Memo-style column in this file uses this
			// pairing.
			tableInfo.AddColumn("Buchungsmemo", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Belegdatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Belegnummer", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Soll, Haben, Saldovortrag and Umlage are all decimal columns with the fifth argument
			// true, in a fixed order from 15 to 18.
			tableInfo.AddColumn("Soll", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Haben", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Saldovortrag", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Umlage", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// SDivID exists only in this table and not in the BG variant, which is why the two
			// Timestamp positions differ by one.
			tableInfo.AddColumn("SDivID", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Timestamp has the third and eighth arguments true and the fifth false, the same
			// shape as in every table below. A column added to this table goes before it, and
			// Timestamp's position moves up by one.
			tableInfo.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKKostenjournalBG with the same names, lengths, flags and types as
		/// GetInfoKostenjournal for positions 0 to 18, but without SDivID. To keep the two layouts
		/// matching, a shared column changed in one method needs the same change in the other.
		/// </summary>
		public static ITableInfo GetInfoKostenjournalBG()
		{
			ITableInfo tableInfo = new TableInfo("KHKKostenjournalBG", true, true);
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			tableInfo.AddColumn("Tan", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Journal", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Periode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("KstStelle", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("KstTraeger", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SaKto", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Anlagenbuchung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Anlage", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Buchungsdatum", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Buchungstext", 11, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Buchungsmemo", 12, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Belegdatum", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Belegnummer", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Soll", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Haben", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Saldovortrag", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Umlage", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp is at 19 here rather than 20, because there is no SDivID before it.
			tableInfo.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Unlike the journal tables, this one has no ID column. KstStelle and Mandant are the two
		/// columns with the sixth argument true.
		/// </summary>
		public static ITableInfo GetInfoKostenstellen()
		{
			ITableInfo tableInfo = new TableInfo("KHKKostenstellen", true, true);
			// KstStelle and Mandant have the fifth argument false, as do Bezeichnung, Verdichtung
			// and Aktiv; every other data column here has it true.
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// KstPreset is the only string column in this file with length 1.
			tableInfo.AddColumn("KstPreset", 2, false, 1, true, false, false, false, false, false, false, false, typeof(string));
			// Bezeichnung has length 90, wider than the 50 used for Bezeichnung in
			// KHKLagerbewegungsarten.
			tableInfo.AddColumn("Bezeichnung", 3, false, 90, false, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Memo", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Bebuchbarkeit", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Gruppe", 6, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Leiter", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Telefon", 8, false, 32, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Telefax", 9, false, 32, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("EMail", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Verdichtung", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// VerdichtungAuf, VaterKstTraeger and HauptKstTraeger use length 20, the same as
			// KstStelle and KstTraeger, so they can hold a value of those columns without
			// truncation.
			tableInfo.AddColumn("VerdichtungAuf", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Aktiv", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("VaterKstTraeger", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("HauptKstTraeger", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKKostenstellenKostenSonstige. All three data columns (KstStelle, Mandant and
		/// SaKto) have the sixth argument true and the fifth false; only Timestamp differs.
		/// </summary>
		public static ITableInfo GetInfoKostenstellenKostenSonstige()
		{
			ITableInfo tableInfo = new TableInfo("KHKKostenstellenKostenSonstige", true, true);
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("SaKto", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			// With only three data columns, Timestamp sits at position 3.
			tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// The key is KstStelle, Ziel and Mandant, so each source and target pair holds one Anteil
		/// per Mandant.
		/// </summary>
		public static ITableInfo GetInfoKostenstellenUmlage()
		{
			// Ziel has the same length as KstStelle, so a value of KstStelle fits in either
			// column.
			ITableInfo tableInfo = new TableInfo("KHKKostenstellenUmlage", true, true);
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Ziel", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Anteil is the only decimal column and the only one with the fifth argument true. It
			// is also the only data column outside the set whose sixth argument is true.
			tableInfo.AddColumn("Anteil", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKKostenumsatz. Seven columns have the sixth argument true: KstStelle, SaKto,
		/// Periode, Planung, KstTyp, Mandant and Journal. Jahr, Soll, Haben and Saldovortrag do
		/// not, and they have the fifth argument true instead.
		/// </summary>
		public static ITableInfo GetInfoKostenumsatz()
		{
			ITableInfo tableInfo = new TableInfo("KHKKostenumsatz", true, true);
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SaKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Periode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Planung", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("KstTyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Journal", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			// Here Jahr is outside the set with the sixth argument true. In
			// GetInfoKostenumsatzMemo it is inside that set, where it takes the place of Periode.
			tableInfo.AddColumn("Jahr", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Soll", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Haben", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Saldovortrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Keyed per Anlage and Anlagenbuchung rather than by Planung and Journal.
		/// </summary>
		public static ITableInfo GetInfoKostenumsatzAnBu()
		{
			// KstStelle, SaKto, Anlage, Periode, Anlagenbuchung, KstTyp and Mandant are the seven
			// columns with the sixth argument true. Anlage uses the same length 20 as in the
			// journal tables.
			ITableInfo tableInfo = new TableInfo("KHKKostenumsatzAnBu", true, true);
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SaKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Anlage", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Periode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Anlagenbuchung is a short here, as in both journal tables.
			tableInfo.AddColumn("Anlagenbuchung", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("KstTyp", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Jahr", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Soll", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// The table has no Saldovortrag column, so Haben is the last data column and Timestamp
			// moves to 10, one before the 11 used in KHKKostenumsatz.
			tableInfo.AddColumn("Haben", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKKostenumsatzBG with the same columns as GetInfoKostenumsatz: positions,
		/// lengths, flags and types are identical, and only the table name differs. A change to one
		/// layout needs the same change in the other to keep them matching.
		/// </summary>
		public static ITableInfo GetInfoKostenumsatzBG()
		{
			ITableInfo tableInfo = new TableInfo("KHKKostenumsatzBG", true, true);
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SaKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Periode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Planung", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("KstTyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Journal", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Jahr", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Soll", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Haben", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Saldovortrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKKostenumsatzMemo. The columns with the sixth argument true are KstStelle,
		/// SaKto, Planung, KstTyp, Jahr, Mandant and Journal. There is no Periode column, so each
		/// memo is tied to a Jahr rather than to a single period.
		/// </summary>
		public static ITableInfo GetInfoKostenumsatzMemo()
		{
			ITableInfo tableInfo = new TableInfo("KHKKostenumsatzMemo", true, true);
			tableInfo.AddColumn("KstStelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("SaKto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Planung", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("KstTyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Jahr", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Journal", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			// Memo is the only data column outside that set. It uses length 0 with the last flag
			// true, like Buchungsmemo in the journals.
			tableInfo.AddColumn("Memo", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKKundenmanager. Like the journal tables, it starts with an ID column that has
		/// the third, sixth and eleventh arguments true, so ID is its only column with the sixth
		/// argument true.
		/// </summary>
		public static ITableInfo GetInfoKundenmanager()
		{
			ITableInfo tableInfo = new TableInfo("KHKKundenmanager", true, true);
			tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			tableInfo.AddColumn("Typ", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("UserType", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// UserName is 128 long, the widest sized string in this file after the 255-length
			// columns.
			tableInfo.AddColumn("UserName", 4, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("CompareOperator", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// CompareValue and CompareValue2 share length 20 and the same flags, so they can hold
			// values of equal width.
			tableInfo.AddColumn("CompareValue", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("CompareValue2", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKLagerbestandHistorie. Five columns have the sixth argument true:
		/// Artikelnummer, AuspraegungID, Datum, Lagerkennung and Mandant. Bestand is the only
		/// column outside that set apart from Timestamp.
		/// </summary>
		public static ITableInfo GetInfoLagerbestandHistorie()
		{
			ITableInfo tableInfo = new TableInfo("KHKLagerbestandHistorie", true, true);
			// Artikelnummer has length 31 and Lagerkennung 10. These lengths appear only in this
			// table.
			tableInfo.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Datum is a DateTime inside the set with the sixth argument true. It is the only date
			// column in this file with that flag set.
			tableInfo.AddColumn("Datum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Lagerkennung", 3, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Bestand", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Builds KHKLagerbewegungsarten, the only table in this file without a Mandant column.
		/// Bewegungsart is its only column with the sixth argument true.
		/// </summary>
		public static ITableInfo GetInfoLagerbewegungsarten()
		{
			ITableInfo tableInfo = new TableInfo("KHKLagerbewegungsarten", true, true);
            // Bewegungsart has length 2, the shortest sized string after KstPreset.
            tableInfo.AddColumn("Bewegungsart", 0, false, 2, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Standardtext", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			// IstManuell and IstStorno have the fifth argument false. The other short columns in
			// this table (Bestandswirkung, Schwebt, IstInventur, IstIFAuftrag and Anzeige) have it
			// true.
			tableInfo.AddColumn("IstManuell", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Bestandswirkung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Schwebt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("IstInventur", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("IstIFAuftrag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("IstStorno", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Anzeige", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// Timestamp is at 10 after nine data columns, with the same shape as in every other
			// table here.
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

	}
}

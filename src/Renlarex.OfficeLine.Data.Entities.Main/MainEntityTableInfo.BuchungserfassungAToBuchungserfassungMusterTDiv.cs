/*
 * Builds schema descriptions for eight tables of the Main database, with one public static method
 * per table that returns a new ITableInfo on each call. Every method takes the same path: it
 * constructs a TableInfo from the table name and two true flags, calls AddColumn once per column
 * in ordinal order, and returns the object. No state is kept between calls, so the methods can run
 * in any order and as often as needed. Names, ordinals, lengths, flags and CLR types are all
 * literals, so any change to a database table must be made by editing the matching AddColumn call.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	
	
	/// <summary>
	/// Provides entity table information for entities of the <c>Main</c> database.
	/// </summary>
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
	{
		/// <summary>
		/// Describes KHKBuchungserfassungA as 44 columns with ordinals 0 to 43. The column list
		/// matches GetInfoBuchungserfassungBG except that TanArchiv is inserted at ordinal 1, so
		/// every later ordinal here is one higher than its namesake there: Sitzung is 3 here and 2
		/// in BG, and Timestamp is 43 here and 42 in BG.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungA()
		{
			// All eight methods pass true for both of the constructor's flag arguments.
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungA", true, true);
			// The AddColumn arguments are positional: name, ordinal, one flag, a length, eight
			// more flags, then the CLR type. Below, "flag N" counts from the first flag after the
			// length. Tan sets flags 2 and 5. In this method it is the only column with flag 5.
			table.AddColumn("Tan", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			// TanArchiv sets only flag 2. Together with Tan and Mandant it is one of the three
			// columns here that carry flag 2.
			table.AddColumn("TanArchiv", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// Every Mandant column in this file sets flag 6, and no other column does. In this
			// table and in most others, Mandant also sets flag 2.
			table.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// Sitzung shows the pattern most columns here follow: flag 1 is true and every other
			// flag is false. The length stays 0 because the type is not a string.
			table.AddColumn("Sitzung", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// Benutzer has a length of 128 and sets no flags at all, unlike most of its
			// neighbours, which set flag 1.
			table.AddColumn("Benutzer", 4, false, 128, false, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Status", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Journal", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Periode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Buchungsdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// Account strings such as KtoSoll and KtoHaben are given a length of 20. The length
			// argument is non-zero only for string columns with a fixed size.
			table.AddColumn("KtoSoll", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KtoSollTyp", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoSollSammelkto", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoHaben", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KtoHabentyp", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoHabenSammelkto", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Anlagenbuchung", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Belegdatum", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			table.AddColumn("Belegnummer", 17, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Buchungstext", 18, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			// Buchungsmemo is a string with length 0 and flag 8 set. Every string column with
			// length 0 in this file has flag 8 set, and no other column does.
			table.AddColumn("Buchungsmemo", 19, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("Buchungsbetrag", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("BuchungsbetragNichtSkontierfaehig", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Buchungswaehrung has length 3, EULand has length 2 and Steuerart has length 2. Any
			// value that is written should fit these sizes.
			table.AddColumn("Buchungswaehrung", 22, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Eigenwaehrungsbetrag", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Steuerart", 24, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Steuercode", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Steuerberechnung", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Steuersatz", 27, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Steuerbetrag", 28, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Buchungsschluessel", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Adresse", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Periodik", 31, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Belegart", 32, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("GSSchluessel", 33, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("GSMemo", 34, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("JournalAlt", 35, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("EULand", 36, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("EUUStID", 37, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			// EUDreiecksgeschaeft sets no flags, unlike the Int16 columns around it.
			// AnDatevExportiert at ordinal 42 follows the same pattern.
			table.AddColumn("EUDreiecksgeschaeft", 38, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Aenderungsdatum", 39, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			table.AddColumn("Abschluss", 40, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Steuernummer", 41, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("AnDatevExportiert", 42, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// Timestamp is the last column in every table here and always looks the same: the flag
			// before the length is true, flag 4 is true, and the type is byte[]. Any new column
			// must be placed before it with the next ordinal, and Timestamp's ordinal must then be
			// raised by one.
			table.AddColumn("Timestamp", 43, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungAbschluss as 16 columns. The key-like pair is ID, which
		/// sets flags 2 and 5 like Tan, and Mandant.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungAbschluss()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungAbschluss", true, true);
			// ID uses the same flag pattern as Tan in GetInfoBuchungserfassungA, so both columns
			// are declared the same way.
			table.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			table.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// Journal, Periodik, Beginn, Buchungsbetrag, Belegdatum, Bilanzposition and Gruppe set
			// no flags. Ende and Betrag set flag 1, which is how the two groups differ in this
			// table.
			table.AddColumn("Journal", 2, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Periodik", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Beginn", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Ende", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Buchungsbetrag", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Betrag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// This table has its own string lengths: 29 for Belegnummer and 59 for AkzSoll and
			// AkzHaben. The other tables use 20 for Belegnummer.
			table.AddColumn("Belegnummer", 8, false, 29, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("AkzSoll", 9, false, 59, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("AkzHaben", 10, false, 59, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Belegdatum", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Bilanzposition", 12, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// Memo follows the length-0, flag-8 pattern of the other memo columns.
			table.AddColumn("Memo", 13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("Gruppe", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungAkz as 7 columns. Tan, KtoKo, Akz and Mandant all set flag
		/// 2, so this table has four such columns rather than the two or three in the other tables.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungAkz()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungAkz", true, true);
			// This Tan sets only flag 2. Unlike Tan in the A and BG tables, it does not set flag
			// 5.
			table.AddColumn("Tan", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// KtoKo is 20 characters long and Akz is 50. Both carry flag 2 along with Tan and
			// Mandant.
			table.AddColumn("KtoKo", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Akz", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			table.AddColumn("Betrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungAkzA. It has the columns of GetInfoBuchungserfassungAkz
		/// with TanArchiv inserted at ordinal 1, so KtoKo moves from 1 to 2 and every later ordinal
		/// shifts up by one.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungAkzA()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungAkzA", true, true);
			// In this table neither Tan nor TanArchiv sets flag 5. Both set only flag 2, as Tan
			// does in the Akz table.
			table.AddColumn("Tan", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("TanArchiv", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("KtoKo", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Akz", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			table.AddColumn("Betrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Memo", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungBG as 43 columns with ordinals 0 to 42. Its names,
		/// lengths, flags and types match GetInfoBuchungserfassungA once TanArchiv is removed, so
		/// an edit to one of the two lists usually needs the same edit in the other.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungBG()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungBG", true, true);
			// Tan sets flags 2 and 5, as in GetInfoBuchungserfassungA. Here it is followed
			// directly by Mandant, with no TanArchiv between them.
			table.AddColumn("Tan", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
			table.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			table.AddColumn("Sitzung", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Benutzer", 3, false, 128, false, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Status", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Journal", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Periode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Buchungsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			table.AddColumn("KtoSoll", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KtoSollTyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoSollSammelkto", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoHaben", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KtoHabentyp", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoHabenSammelkto", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Anlagenbuchung", 14, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Belegdatum", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			table.AddColumn("Belegnummer", 16, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Buchungstext", 17, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Buchungsmemo", 18, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("Buchungsbetrag", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("BuchungsbetragNichtSkontierfaehig", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Buchungswaehrung", 21, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Eigenwaehrungsbetrag", 22, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Steuerart", 23, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Steuercode", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Steuerberechnung", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Steuersatz", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Steuerbetrag", 27, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Buchungsschluessel", 28, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Adresse", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Periodik", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Belegart", 31, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("GSSchluessel", 32, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("GSMemo", 33, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("JournalAlt", 34, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("EULand", 35, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("EUUStID", 36, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("EUDreiecksgeschaeft", 37, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Aenderungsdatum", 38, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			table.AddColumn("Abschluss", 39, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			table.AddColumn("Steuernummer", 40, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("AnDatevExportiert", 41, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Timestamp", 42, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungMuster as 12 columns. It is keyed by flag 2 on Mustername
		/// and Mandant, and it has no Tan or ID column.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungMuster()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungMuster", true, true);
			// Mustername is a string with a length of 255 that carries flag 2. The SDiv and TDiv
			// tables declare a column with the same name, length and type, but without flag 2.
			table.AddColumn("Mustername", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			table.AddColumn("KtoSoll", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KtoSollTyp", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KtoHaben", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KtoHabentyp", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Buchungstext", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Buchungsmemo", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			table.AddColumn("Buchungsbetrag", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Steuerart", 9, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			// IstFavorit is an Int16 with no flags. It is the only column in this table, apart
			// from Timestamp, that does not set flag 1.
			table.AddColumn("IstFavorit", 10, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungMusterSDiv as 8 columns. Flag 2 sits only on ID, so
		/// Mustername and Mandant are plain columns here and are not part of that set.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungMusterSDiv()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungMusterSDiv", true, true);
			// ID is the only column that combines a true flag before the length with flags 2 and
			// 7. Among the non-Timestamp columns of this file, only the IDs of the SDiv and TDiv
			// tables do this.
			table.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			table.AddColumn("Mustername", 1, false, 255, false, false, false, false, false, false, false, false, typeof(string));
			// This Mandant sets only flag 6 and not flag 2, which sets it apart from Mandant in
			// the A, BG, Akz, AkzA, Abschluss and Muster tables.
			table.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(System.Int16));
			// SaKto, KstStelle and KstTraeger are optional-pattern strings, each with length 20
			// and flag 1.
			table.AddColumn("SaKto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Buchungsbetrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("KstStelle", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KstTraeger", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
		
		/// <summary>
		/// Describes KHKBuchungserfassungMusterTDiv as 8 columns. Its ID, Mustername and Mandant
		/// are declared exactly as in GetInfoBuchungserfassungMusterSDiv, and its remaining columns
		/// are different.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoBuchungserfassungMusterTDiv()
		{
			Renlarex.OfficeLine.Data.Schema.ITableInfo table = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKBuchungserfassungMusterTDiv", true, true);
			// ID uses the same declaration as in the SDiv table: a true flag before the length,
			// together with flags 2 and 7.
			table.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
			table.AddColumn("Mustername", 1, false, 255, false, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("Mandant", 2, false, 0, false, false, false, false, false, true, false, false, typeof(System.Int16));
			// IstSoll is an Int16 with no flags. In this table only IstSoll, Mustername and
			// Mandant set neither flag 1 nor any other data flag.
			table.AddColumn("IstSoll", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			table.AddColumn("KstStelle", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			table.AddColumn("KstTraeger", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Betrag is a Decimal with flag 1. Its ordinal 6 leaves ordinal 7 for Timestamp, so
			// the ordinals run 0 to 7 without gaps.
			table.AddColumn("Betrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			table.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return table;
		}
	}
}

/*
 * Builds the column schemas for a set of database tables, with one static method per table
 * returning an ITableInfo that holds the table name and, for each column, its name, position,
 * size, flag arguments and CLR type. No method shares state with another or calls another. Each
 * one creates a new TableInfo on every call and fills it through AddColumn in position order, so
 * the methods can be called in any order. Each table name is the method's suffix after GetInfo
 * with the fixed ELBELOR prefix, and every constructor call passes the same two true flags. A
 * Timestamp byte-array column closes every table, and the tenth AddColumn argument is true only on
 * Mandant columns.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Adds six columns at positions 0 to 5, and all but Timestamp carry the sixth-argument
		/// flag. The layout matches GetInfoPpsBdeStempelLpSerienNr column for column, except that
		/// BuchungsId stands where that table has StempelId.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeMaFmArtLpSerienNr()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeMaFmArtLpSerienNr", true, true);
			
			// The second argument is the column's position, and in this method it runs from 0 to 5
			// in call order. Inserting a column therefore puts the later positions out of step
			// with the call order unless they are renumbered.
			ti.AddColumn("BuchungsId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// SerienNr is the only string here and the only column with a nonzero fourth argument,
			// 50, while the numeric columns pass 0.
			ti.AddColumn("SerienNr", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			// Mandant is the only column in each table whose tenth argument is true.
			ti.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Timestamp comes last in every table here, with type byte[] and the third and eighth
			// flags set. No other column sets either of those two flags.
			ti.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// This is the widest table here, with 32 columns at positions 0 to 31. Only StempelId and
		/// Mandant set the sixth flag. StempelId also sets the ninth, which none of the tables
		/// below that start with StempelId do: Lp, LpChargen, LpSerienNr and Split.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeStempel()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeStempel", true, true);
			
			ti.AddColumn("StempelId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Typ passes false as the fifth argument, while most descriptive columns here pass
			// true. BelAgPosId and the Ist-prefixed and MitAP short columns share that false
			// value, but FehlerId does not.
			ti.AddColumn("Typ", 2, false, 3, false, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("MacAdresse", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("TerminalId", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("BelId", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelPosId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelAgPosId", 7, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("DatumZeitStart", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("DatumZeitEnde", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Dauer", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Mitarbeiternummer", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Arbeitsplatznummer", 12, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Stillstandnummer", 13, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Ressourcetyp", 14, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Menge", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Gutmenge", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Pausezeit", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Text is a string column with a size of 0 and the twelfth flag true. QuerySource and
			// QueryTarget in PpsChangeHeader are the only other columns with that combination.
			ti.AddColumn("Text", 18, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			// The Ist-prefixed columns and MitAP are described as short rather than bool, so code
			// that reads them through this schema sees a numeric type.
			ti.AddColumn("IstRuesten", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("IstEnde", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("FehlerId", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Fehlertext", 22, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("IstCheck", 23, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("IstGebucht", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("MitAP", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("IstFertigmeldung", 26, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("IstAnteiligeKosten", 27, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Lieferant", 28, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("FfArtikel", 29, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("FfAuspraegungId", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Timestamp", 31, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// This table has seven columns, and the first four (StempelId, ArtIndex, PlatzId and
		/// Mandant) carry the sixth flag. The same three leading columns also open the Chargen and
		/// SerienNr tables that follow.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeStempelLp()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeStempelLp", true, true);
			
			ti.AddColumn("StempelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Kurzbezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// Here the sixth flag covers six columns. They include Charge at position 3 and
		/// ChargeIndex at position 5, which comes after Mandant. Only Menge and Timestamp lack the
		/// flag.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeStempelLpChargen()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeStempelLpChargen", true, true);
			
			ti.AddColumn("StempelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("ChargeIndex", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// This has the same shape as the LpChargen table without ChargeIndex and Menge, with
		/// SerienNr in place of Charge at the same size of 50.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeStempelLpSerienNr()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeStempelLpSerienNr", true, true);
			
			ti.AddColumn("StempelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("SerienNr", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// StempelId, ArtIndex and Mandant carry the sixth flag, and there is no PlatzId column.
		/// Artikelnummer uses a size of 31, the same as the Artikelnummer columns in
		/// PpsDispostapelPositionen and PpsEkRueckmeldung.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeStempelSplit()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeStempelSplit", true, true);
			
			ti.AddColumn("StempelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ArtIndex", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("AuspraegungId", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// TerminalId is a 20-character string with the sixth flag. The TerminalId column in
		/// PpsBdeStempel has the same size but does not carry that flag.
		/// </summary>
		public static ITableInfo GetInfoPpsBdeTerminal()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBdeTerminal", true, true);
			
			ti.AddColumn("TerminalId", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// This is one of only two tables here without a Mandant column, so the tenth flag is set
		/// nowhere in it. ID alone carries the sixth flag, and it is a short.
		/// </summary>
		public static ITableInfo GetInfoPpsBrowser()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBrowser", true, true);
			
			ti.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Caption", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Table", 2, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Type", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// This table shares the short ID column with PpsBrowser and adds INDEX, so the sixth flag
		/// covers two columns here. Like PpsBrowser, it has no Mandant column.
		/// </summary>
		public static ITableInfo GetInfoPpsBrowserFields()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsBrowserFields", true, true);
			
			ti.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("INDEX", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Caption", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("FieldName", 3, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("ColumnWidth", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Alignment", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Datatype", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// ChangeId sets both the sixth and ninth flags. In PpsChangePos a column with the same
		/// name keeps the sixth flag but not the ninth, which is set on ChangePosId instead.
		/// </summary>
		public static ITableInfo GetInfoPpsChangeHeader()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsChangeHeader", true, true);
			
			ti.AddColumn("ChangeId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Abgleichtyp and IstZwang pass false as the fifth argument, unlike the other
			// descriptive columns of this table.
			ti.AddColumn("Abgleichtyp", 2, false, 2, false, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("TableSource", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("TableTarget", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("QuerySource", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("QueryTarget", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("IstZwang", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// Three columns carry the sixth flag: ChangeId, ChangePosId and Mandant. FieldTarget and
		/// FieldSource are the only columns here with a size of 255. They are added target first,
		/// the reverse of TableSource and TableTarget in PpsChangeHeader.
		/// </summary>
		public static ITableInfo GetInfoPpsChangePos()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsChangePos", true, true);
			
			ti.AddColumn("ChangeId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ChangePosId", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("FieldTarget", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("FieldSource", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Change", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// The 10-character string Stapelkennung and Mandant carry the sixth flag. Terminierung is
		/// typed short here.
		/// </summary>
		public static ITableInfo GetInfoPpsDispostapel()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsDispostapel", true, true);
			
			ti.AddColumn("Stapelkennung", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Dispowoche", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Dispotermin", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Terminierung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("MindestmengeCheck", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// ID at position 0 sets both the sixth and ninth flags across 27 columns. Stapelkennung
		/// has the same size of 10 as in PpsDispostapel, but here it is an ordinary column at
		/// position 2 without the sixth flag.
		/// </summary>
		public static ITableInfo GetInfoPpsDispostapelPositionen()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsDispostapelPositionen", true, true);
			
			ti.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Stapelkennung", 2, false, 10, false, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Dispowoche", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Dispotermin", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Artikelnummer", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			// AuspraegungID is written with upper-case ID here and in PpsEkRueckmeldung, while
			// PpsBdeStempelSplit passes AuspraegungId. Names are passed exactly as written, so
			// these are two distinct strings.
			ti.AddColumn("AuspraegungID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Variante", 7, false, 4, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Matchcode", 8, false, 70, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bedarfsmenge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Fertigungsmenge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("FMoLG", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Basismengeneinheit", 12, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Startwoche", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Endwoche", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Starttermin", 15, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Endtermin", 16, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("ZusammenfassungID", 17, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("SplittenID", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("IstZusammengefasst", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("IstGesplittet", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Einlastung", 21, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Terminierung is typed int here but short in PpsDispostapel, whereas Dispowoche and
			// Dispotermin keep the same types in both tables.
			ti.AddColumn("Terminierung", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Aufloesung", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("MitRessourcenBelegung", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("PeriodeHistory", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


		/// <summary>
		/// RueckmeldungID and Mandant carry the sixth flag. RueckmeldungID is a single int first
		/// column, like StempelId, ChangeId and ID in the tables above, but unlike them it leaves
		/// the ninth flag false.
		/// </summary>
		public static ITableInfo GetInfoPpsEkRueckmeldung()
		{
			ITableInfo ti = new TableInfo("ELBELORPpsEkRueckmeldung", true, true);
			
			ti.AddColumn("RueckmeldungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("VorPosID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelIDWe", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelPosIDWe", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelegnummerWe", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelIDFa", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelPosIDFa", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// MengeRueckgemeldet is the only column after Mandant in this table that passes false
			// as the fifth argument.
			ti.AddColumn("MengeRueckgemeldet", 10, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Datum", 11, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}
	}
}

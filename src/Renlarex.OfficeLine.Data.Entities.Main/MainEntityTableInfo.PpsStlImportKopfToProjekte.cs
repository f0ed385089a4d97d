/*
 * Builds column schemas for seven database tables, with one static method per table. Each method
 * creates a new TableInfo from a table name and two true flags, registers the columns in order,
 * and returns it. No state is shared between the methods, and each call returns a fresh object. In
 * every method the second AddColumn argument counts up from zero without gaps, matching the order
 * of the calls. Every table ends with a byte[] Timestamp column whose flag pattern differs from
 * the columns before it.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Entities.Main;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Returns the schema of table ELBELORPpsStlImportKopf with 31 columns at positions 0 to
		/// 30. Each AddColumn call takes a name, a position, a boolean, a number, eight more
		/// booleans and a CLR type, in that order. The number is 0 for every non-string column and
		/// for the two unbounded text columns, Memo and Dimensionstext. Every other string column
		/// gets a positive number here. Only ImportTan and Mandant set the sixth argument. Of those
		/// two, ImportTan alone also sets the ninth, and Mandant alone sets the tenth.
		/// </summary>
		public static ITableInfo GetInfoPpsStlImportKopf()
		{
			// The two trailing true flags are passed the same way by every table method here. The
			// string is the physical table name the column list is attached to.
			ITableInfo tableInfo = new TableInfo("ELBELORPpsStlImportKopf", true, true);
			tableInfo.AddColumn("ImportTan", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Most columns pass true as the fifth argument. It is false only on ImportTan,
			// Mandant, ProjektID, Timestamp and the short-typed columns IstUebergebenRL,
			// Fremdfertigung, IstUebergebenFA and Artikelneuanlage.
			tableInfo.AddColumn("ImportId", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Projektnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("BelIdFa", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Zeichnungsnummer", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("GefertigtVon", 7, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			// GefertigtAm and ImportiertAm are registered as strings with a number of 20.
			// GueltigAbDatum and GueltigBisDatum further down use typeof(DateTime). Values for the
			// first two therefore travel as text and are not read as dates.
			tableInfo.AddColumn("GefertigtAm", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("ImportiertVon", 9, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("ImportiertAm", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("IstUebergebenRL", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("ImportKonverter", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("ProjektID", 13, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Arbeitsplan", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Klasse", 15, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Variante", 16, false, 4, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung1", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung2", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Matchcode", 19, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// The twelfth argument is true here and on Dimensionstext, paired with a number of 0.
			// In every table shown, this combination appears only on these string columns.
			tableInfo.AddColumn("Memo", 20, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("GueltigAbMenge", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("GueltigBisMenge", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("GueltigAbDatum", 23, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("GueltigBisDatum", 24, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Fremdfertigung", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Status", 26, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Dimensionstext", 27, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("IstUebergebenFA", 28, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Artikelneuanlage", 29, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// Timestamp sets the third and eighth arguments, a pattern repeated unchanged as the
			// last column of every method in this class. Moving it or changing its position breaks
			// the gap-free numbering.
			tableInfo.AddColumn("Timestamp", 30, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Returns the schema of table ELBELORPpsStlImportPos with 27 columns at positions 0 to 26.
		/// Its first two columns are ImportTan and ImportPosTan, so each row carries the ImportTan
		/// value that also appears as a column in ELBELORPpsStlImportKopf. Three columns set the
		/// sixth argument here: ImportTan, ImportPosTan and Mandant.
		/// </summary>
		public static ITableInfo GetInfoPpsStlImportPos()
		{
			ITableInfo tableInfo = new TableInfo("ELBELORPpsStlImportPos", true, true);
			// Unlike in the header table, ImportTan here sets only the sixth argument. The ninth
			// argument moves to ImportPosTan on the next line.
			tableInfo.AddColumn("ImportTan", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ImportPosTan", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("ImportId", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("PositionExtern", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("PositionCad", 5, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Artikelnummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("BelPosIdFa", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Herstellernummer", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Hersteller", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung1", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung2", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// Menge is one of only two columns in this table, with Artikelneuanlage, that pass
			// false as the fifth argument without also setting the sixth. Both stay false in that
			// slot along with the key-flagged columns and Timestamp.
			tableInfo.AddColumn("Menge", 12, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Klassenartikel", 13, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Anzahl", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Dim1 to Dim3 are three decimal columns at consecutive positions 15 to 17, each with
			// a number of 0 like every non-string column.
			tableInfo.AddColumn("Dim1", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Dim2", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Dim3", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("FormelId", 18, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bemerkung", 19, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Arbeitsplan", 20, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Klasse", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Lagermengeneinheit", 22, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Materialteileart", 23, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Matchcode", 24, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Artikelneuanlage", 25, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Timestamp", 26, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Returns the schema of table KHKPpsSysStatus with 8 columns at positions 0 to 7. Token,
		/// Property and Mandant set the sixth argument, so a row is identified by a string pair
		/// plus Mandant. ValueType is followed by three value columns of different types: DateTime,
		/// int and a string with a number of 20.
		/// </summary>
		public static ITableInfo GetInfoPpsSysStatus()
		{
			ITableInfo tableInfo = new TableInfo("KHKPpsSysStatus", true, true);
			// Token and Property are the only columns in this file that set the sixth argument on
			// string types. Token has a number of 50 and Property a number of 255.
			tableInfo.AddColumn("Token", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Property", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("ValueType", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("ValueDateTime", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("ValueInt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ValueText", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Returns the schema of table KHKPpsWerkzeuge with 37 columns at positions 0 to 36, the
		/// longest list in this class. Werkzeugnummer and Mandant set the sixth argument. Memo sets
		/// the twelfth, with a number of 0.
		/// </summary>
		public static ITableInfo GetInfoPpsWerkzeuge()
		{
			ITableInfo tableInfo = new TableInfo("KHKPpsWerkzeuge", true, true);
			tableInfo.AddColumn("Werkzeugnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Eigentuemer", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Lieferantennummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Lagerort", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Index", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Leistungsgrad", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Most measures in this table are decimal columns. Several are followed by a string
			// column with "text" in its name, usually with a number of 13: WartungsintervallStd
			// with WartungsintervallStdtext, or LebensdauerZeit with LebensdauerZeittext.
			// ZeitProduzierttext is the exception with 20.
			tableInfo.AddColumn("FertigungsmengeProZyklus", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Anschaffungskosten", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("KalkulatorischeKosten", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// IstKalkKostenProStueck and Aktiv are the only columns in this table, besides
			// Werkzeugnummer, Mandant and Timestamp, that pass false as the fifth argument.
			tableInfo.AddColumn("IstKalkKostenProStueck", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("StueckzahlProduziert", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("ZeitProduziert", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("ZeitProduzierttext", 17, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("WartungsintervallStd", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("WartungsintervallStdtext", 19, false, 13, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("WartungsintervallStueck", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Wartungskosten", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("WartungStueckzahlProduziert", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("WartungZeitProduziert", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("WartungZeitProduzierttext", 24, false, 13, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("KalibIntervallStd", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Column names are passed exactly as written, including KalibIntervallIStdtext,
			// KalibIintervallStueck and KalibProduzierttext. Any renaming has to match the names
			// used wherever this table is read or written.
			tableInfo.AddColumn("KalibIntervallIStdtext", 26, false, 13, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("KalibIintervallStueck", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("KalibKosten", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("KalibStueckzahlProduziert", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("KalibZeitProduziert", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("KalibProduzierttext", 31, false, 13, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("LebensdauerZeit", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("LebensdauerZeittext", 33, false, 13, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("LebensdauerMenge", 34, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Aktiv", 35, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Timestamp", 36, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Returns the schema of table ELBELORPreislisten with 19 columns at positions 0 to 18. ID
		/// sets the sixth and ninth arguments, the same pair ImportTan uses in the header table.
		/// Mandant sets the sixth and tenth.
		/// </summary>
		public static ITableInfo GetInfoPreislisten()
		{
			ITableInfo tableInfo = new TableInfo("ELBELORPreislisten", true, true);
			tableInfo.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Bezeichnung", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("IstAktion", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// Basisliste and Aktionsliste are int columns with the fifth argument true, alongside
			// the short flag IstAktion that passes false.
			tableInfo.AddColumn("Basisliste", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Aktionsliste", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("GueltigVon", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("GueltigBis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			// Every short column in this table, except DezimalstellenPreis and Listentyp, passes
			// false as the fifth argument. Those two pass true.
			tableInfo.AddColumn("IstBruttopreis", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("IstRabattfaehig", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Memo", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("WKz", 11, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("DezimalstellenPreis", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Listentyp", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Aktiv", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("WSAktiv", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("WSIstGeaendert", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// WSGuid is registered as a string with a number of 36. It follows WSAktiv and
			// WSIstGeaendert, both short columns with the fifth argument false.
			tableInfo.AddColumn("WSGuid", 17, false, 36, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Returns the schema of table ELBELORPreislistenArtikel with 8 columns at positions 0 to
		/// 7. It is the only table here where Mandant passes true as the fifth argument and false
		/// as the sixth. It is also the only one whose identifying column, ID, is not registered
		/// first. ListeID is an int column like ID in ELBELORPreislisten.
		/// </summary>
		public static ITableInfo GetInfoPreislistenArtikel()
		{
			ITableInfo tableInfo = new TableInfo("ELBELORPreislistenArtikel", true, true);
			// Mandant still sets the tenth argument, as it does in every table in this class, even
			// though its fifth and sixth arguments differ from the other methods.
			tableInfo.AddColumn("Mandant", 0, false, 0, true, false, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("ListeID", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("Artikelnummer", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("AuspraegungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("AbMenge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			tableInfo.AddColumn("Einzelpreis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// ID sits at position 6 and sets the third, sixth and eleventh arguments. The third
			// otherwise appears only on Timestamp columns, and the eleventh appears nowhere else
			// in this file.
			tableInfo.AddColumn("ID", 6, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}

		/// <summary>
		/// Returns the schema of table ELBELORProjekte with 22 columns at positions 0 to 21.
		/// Mandant comes first and Projektnummer second; both set the sixth argument, and no ninth
		/// flag is set anywhere in this table. Projektnummer is a string with a number of 31.
		/// Artikelnummer in the PPS import tables and ELBELORPreislistenArtikel uses the same
		/// number.
		/// </summary>
		public static ITableInfo GetInfoProjekte()
		{
			ITableInfo tableInfo = new TableInfo("ELBELORProjekte", true, true);
			tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			tableInfo.AddColumn("Projektnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Matchcode", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Projektstatus", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Projektgruppe", 4, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Verantwortlich", 5, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Projektbeginn", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Projektende", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("Auftraggeber", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Rechnungsempfaenger", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kostenstelle", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			tableInfo.AddColumn("Kostentraeger", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Aktiv, Zusatzinfo and Schlussrechnung are the short columns here that pass false as
			// the fifth argument. StatusRechnung and ZeiterfassungArt, also short, pass true.
			tableInfo.AddColumn("Aktiv", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Aenderung", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			tableInfo.AddColumn("PlanBudget", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Memo again pairs a number of 0 with the twelfth argument set. PlanBudget just above
			// is the only decimal column in this table.
			tableInfo.AddColumn("Memo", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			tableInfo.AddColumn("Zusatzinfo", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("Schlussrechnung", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("StatusRechnung", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			tableInfo.AddColumn("ProjektEK", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			tableInfo.AddColumn("ZeiterfassungArt", 20, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// Timestamp closes the list at position 21 with the same flags as in every other
			// table. Any column added to this table goes before it, and Timestamp's position is
			// then renumbered.
			tableInfo.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
		}
	}
}

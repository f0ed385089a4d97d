/*
 * Builds schema descriptions for a family of print tables, one static method per table, each
 * returning a new TableInfo as an ITableInfo. Every method follows the same steps: it constructs a
 * TableInfo from the table name and two true flags, adds columns in ordinal order starting at 0,
 * and returns the result. All ten tables begin with the same four columns (ConnID, ID,
 * InfodruckId, InfodruckDatum) and end with a byte[] Timestamp column, and only the columns in
 * between differ. The methods share no state and need no call order, because nothing is cached and
 * each call builds its own object.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;

	using Renlarex.OfficeLine.Data.Schema;
	

	#region MainEntityTableInfo Class

	public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
	{

		#region GetInfoTempPrintPositionArtikelVK

		/// <summary>
		/// Describes the widest table here, with 59 columns at ordinals 0 through 58. The ordinal
		/// passed to each AddColumn call matches the call's position in the sequence, so a column
		/// inserted in the middle shifts every later ordinal up by one to keep that match.
		/// </summary>
		public static ITableInfo GetInfoTempPrintPositionArtikelVK ()
		{
			// A new TableInfo is built on each call, so nothing constructed here is reused between
			// calls.
			TableInfo ti = new TableInfo ("tELBELORPrintPositionArtikelVK", true, true);

			// The four leading columns share a flag pattern, fifth argument false and sixth true,
			// that no later column in this file uses. They appear with the same names, types and
			// ordinals 0 to 3 in every method here, and ID is declared short while ConnID and
			// InfodruckId are int.
			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			// From here on the fifth argument is true for most columns. The exceptions in this
			// method are the three IstRichtext columns, IstSkontierfaehigDruck and Timestamp,
			// which keep it false.
			ti.AddColumn("BelPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// For string columns the fourth argument carries a length, for example 50 here, 31 for
			// Artikelnummer and 8 for Lieferwoche. Numeric and date columns pass 0.
			ti.AddColumn("Position", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Artikelnummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Bezeichnung1", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bezeichnung2", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Lieferwoche", 11, false, 8, true, false, false, false, false, false, false, false, typeof(string));
			// Amounts in this method are decimal. The short columns further down (Steuercode,
			// GrundMenge, AnzahlAuspraegungen, MengeNKS, EinzelpreisNKS, Mahnstufe) can only hold
			// whole numbers within the short range.
			ti.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Mengeneinheit", 13, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Einzelpreis", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Gesamtpreis", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Steuercode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Rabatt", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Rabattbetrag", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Long text columns pass length 0 together with a true twelfth argument. In this file
			// that combination appears on every string column of length 0 and on no other column.
			// Each text comes as a triple of a plain string, an RTF string and a short IstRichtext
			// column, and the triple repeats for Langtext, ZubehoerTextPos and Dimensionstext.
			ti.AddColumn("Langtext", 19, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("LangtextRTF", 20, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("LangtextIstRichtext", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("ZubehoerTextPos", 22, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("ZubehoerTextPosRTF", 23, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("ZubehoertextIstRichtext", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Dimensionstext", 25, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("DimensionstextRTF", 26, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("DimensionstextIstRichtext", 27, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Mengenberechnung", 28, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Mengeneinheiten", 29, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Preiseinheit", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Lagerort", 31, false, 110, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("PreiseinheitText", 32, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("RabattText", 33, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("ProzentText", 34, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("BestelldatenText", 35, false, 30, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bestellnummer", 36, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Referenzbezeichnung1", 37, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Referenzbezeichnung2", 38, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// The three Euro columns mirror Einzelpreis, Gesamtpreis and Rabattbetrag at ordinals
			// 14, 15 and 18, with the same decimal type and the same flags. Changing the
			// declaration of one side alone leaves the pair mismatched.
			ti.AddColumn("EinzelpreisEuro", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GesamtpreisEuro", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("RabattbetragEuro", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("WkzEuro", 42, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Termin", 43, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Restmenge", 44, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("RestmengenText", 45, false, 30, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("GrundMenge", 46, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("GrundEinheit", 47, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("GrundPreis", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GrundpreisText", 49, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("AnzahlAuspraegungen", 50, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Merkmal1", 51, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Merkmal2", 52, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("MengeNKS", 53, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("EinzelpreisNKS", 54, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Mahnstufe", 55, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// Gewicht is declared as a string of length 100 rather than a decimal, unlike the
			// amount columns above.
			ti.AddColumn("Gewicht", 56, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("IstSkontierfaehigDruck", 57, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// Timestamp is the only column in each method with a true third argument and a true
			// eighth argument, and it is always the last column, typed byte[] with length 0. Here
			// its ordinal 58 equals the column count minus one.
			ti.AddColumn("Timestamp", 58, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			// The caller receives the concrete TableInfo through the ITableInfo interface.
			return ti;
		}

		#endregion

		#region GetInfoTempPrintPositionGruppe

		/// <summary>
		/// Has seven columns at ordinals 0 to 6: the four shared leading columns, then Position and
		/// Bezeichnung1 with the same length of 50 as in the ArtikelVK table, then Timestamp.
		/// </summary>
		public static ITableInfo GetInfoTempPrintPositionGruppe ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintPositionGruppe", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Position", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bezeichnung1", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintPositionText

		/// <summary>
		/// Carries a single text triple, Langtext, LangtextRTF and LangtextIstRichtext. The triple
		/// is declared with the same arguments as in GetInfoTempPrintPositionArtikelVK, but at
		/// ordinals 4 to 6 instead of 19 to 21.
		/// </summary>
		public static ITableInfo GetInfoTempPrintPositionText ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintPositionText", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Langtext", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("LangtextRTF", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("LangtextIstRichtext", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintPositionZwischensumme

		/// <summary>
		/// Its thirteen columns repeat a subset of the ArtikelVK columns with identical types and
		/// lengths: Position, Bezeichnung1, the four price and discount decimals, RabattText (10)
		/// and ProzentText (3). Only the ordinals differ, running 4 to 11 before Timestamp at 12.
		/// </summary>
		public static ITableInfo GetInfoTempPrintPositionZwischensumme ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintPositionZwischensumme", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Position", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bezeichnung1", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Einzelpreis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Gesamtpreis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Rabatt", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Rabattbetrag", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("RabattText", 10, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("ProzentText", 11, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintProjektinfo

		/// <summary>
		/// Has fifteen columns. Unlike the position tables it holds Belegdatum as a second DateTime
		/// beside InfodruckDatum, and it declares Sortierung and Erfassungstyp as int while Infotyp
		/// is short.
		/// </summary>
		public static ITableInfo GetInfoTempPrintProjektinfo ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintProjektinfo", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Sortierung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Erfassungstyp", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Infotyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Belegbezeichnung", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Belegnummer", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Brutto", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Skonto", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Wkz", 12, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			// At length 250, Zusatzinformationen is the longest fixed-length string column in this
			// file.
			ti.AddColumn("Zusatzinformationen", 13, false, 250, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintSeriennummern

		/// <summary>
		/// Has six columns. Seriennummern is its only content column and uses the same length 0
		/// with a true twelfth argument as the long text columns.
		/// </summary>
		public static ITableInfo GetInfoTempPrintSeriennummern ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintSeriennummern", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Seriennummern", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			ti.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintStaffelrabatt

		/// <summary>
		/// Has ten columns. Rabattwert, RabattProzent and Rabattbasis are decimal, while Rabattart
		/// and ProzentVon are strings of length 50 and 10.
		/// </summary>
		public static ITableInfo GetInfoTempPrintStaffelrabatt ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintStaffelrabatt", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Rabattart", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Rabattwert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("RabattProzent", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Rabattbasis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("ProzentVon", 8, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintSteuer

		/// <summary>
		/// Has fourteen columns and matches GetInfoTempPrintSteuerSumme except for the extra
		/// Steuercode column at ordinal 6. That column pushes every later ordinal one higher:
		/// Steuersatz is 7 here and 6 there, and Timestamp is 13 here and 12 there.
		/// </summary>
		public static ITableInfo GetInfoTempPrintSteuer ()
		{
			// This is the same table-name form as its siblings, tELBELORPrint followed by the
			// section name.
			TableInfo ti = new TableInfo ("tELBELORPrintSteuer", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Steuertext", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			// Steuertext, Steuerbasis and Steuerbetrag each have a Euro-suffixed counterpart of
			// the same type and length, following the same pairing as the price columns of the
			// ArtikelVK table.
			ti.AddColumn("SteuertextEuro", 5, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			// Steuercode is short, the same type the ArtikelVK table uses for its own Steuercode
			// column at ordinal 16.
			ti.AddColumn("Steuercode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Steuersatz", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Steuerbasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("SteuerbasisEuro", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Steuerbetrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("SteuerbetragEuro", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// ProzentVon is a string of length 10 in every table that has it, namely here, in
			// Staffelrabatt and in SteuerSumme.
			ti.AddColumn("ProzentVon", 12, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintSteuerLeer

		/// <summary>
		/// The smallest table has only the four shared leading columns and Timestamp at ordinal 4,
		/// with no content columns.
		/// </summary>
		public static ITableInfo GetInfoTempPrintSteuerLeer ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintSteuerLeer", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

		#region GetInfoTempPrintSteuerSumme

		/// <summary>
		/// Has thirteen columns with the same names, types and lengths as GetInfoTempPrintSteuer
		/// minus Steuercode. Each method builds its own TableInfo, so a column added to one of the
		/// two does not appear in the other.
		/// </summary>
		public static ITableInfo GetInfoTempPrintSteuerSumme ()
		{
			TableInfo ti = new TableInfo ("tELBELORPrintSteuerSumme", true, true);

			ti.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Steuertext", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("SteuertextEuro", 5, false, 100, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Steuersatz", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Steuerbasis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("SteuerbasisEuro", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Steuerbetrag", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("SteuerbetragEuro", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("ProzentVon", 11, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			// Timestamp closes this table as it does in every other method, here at ordinal 12,
			// one less than in GetInfoTempPrintSteuer.
			ti.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		#endregion

	
	}

	#endregion
}

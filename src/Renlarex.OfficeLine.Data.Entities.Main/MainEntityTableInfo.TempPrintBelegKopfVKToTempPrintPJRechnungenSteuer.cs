/*
 * Builds the column layouts for eight print tables, one static method per table, and returns each
 * layout as an ITableInfo. Each method creates a new TableInfo from the table name and two true
 * flags, then adds its columns in order, with positions running from 0 without gaps. The methods
 * share no state and can be called in any order. Every table starts with ConnID and the
 * InfodruckId/InfodruckDatum pair, and ends with a byte-array Timestamp column. Every table except
 * the document header also has an Int16 ID column.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Definiert die Tabellenschemadaten für die Entities von Main.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
		/// <summary>
		/// Gibt das Schema für tELBELORPrintBelegKopfVK zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintBelegKopfVK()
		{
			// A new TableInfo is created on every call, so changes a caller makes to the result do
			// not reach later callers. This table has 78 columns at positions 0 to 77. Unlike the
			// seven other tables, it has no ID column, so its leading group is only ConnID,
			// InfodruckId and InfodruckDatum.
			ITableInfo info = new TableInfo("tELBELORPrintBelegKopfVK", true, true);
			// The leading columns pass false as the fifth argument and true as the sixth. No other
			// column in this table does so. The other tables use the same pair to set apart their
			// leading ID and Infodruck columns.
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// From here on, the data columns reverse that pair: true as the fifth argument and
			// false as the sixth. The only exceptions are KopftextIstRichtext and Timestamp.
			info.AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("VorID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// The fourth argument is a length that only string columns set. Every Int32, Int16,
			// Decimal, DateTime and byte-array column in this file passes 0. A string column that
			// passes 0 instead sets the last flag, as Anschrift does below.
			info.AddColumn("A0Empfaenger", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Belegart", 6, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Belegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Belegdatum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// Anschrift passes length 0 and true as the last argument. Every string column in this
			// file with length 0 has that last flag, including the address, text and RTF columns.
			// Every other column has false there.
			info.AddColumn("Anschrift", 9, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Anschrift2", 10, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Anschrift2Text", 11, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Anschrift3", 12, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Anschrift3Text", 13, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Lieferanschrift", 14, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// Several amounts come in pairs: a plain value and a Euro value, such as
			// Zwischensumme/ZwischensummeEuro at 15/16 and Nettosumme/NettosummeEuro at 46/47.
			// Bruttobetrag is split across the list, at 26, and BruttobetragEuro comes much later,
			// at 51.
			info.AddColumn("Zwischensumme", 15, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("ZwischensummeEuro", 16, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// The discount values form groups of three, numbered 1 to 3: Rabatt at 17 to 19,
			// Rabattbetrag at 20 to 22 and Rabattbasis at 23 to 25. RabattText follows at 42 to 44
			// and RabattAbsolut at 59 to 61. Adding a fourth discount here means moving every
			// later position up by one per added column.
			info.AddColumn("Rabatt1", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabatt2", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabatt3", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabattbetrag1", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabattbetrag2", 21, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabattbetrag3", 22, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabattbasis1", 23, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabattbasis2", 24, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Rabattbasis3", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Bruttobetrag", 26, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// IGSteuerfreitext is the only tax text in this table with no length limit. It uses
			// the same length-0, last-flag pattern as the address columns.
			info.AddColumn("IGSteuerfreitext", 27, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("Kopftext", 28, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("KopftextRTF", 29, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// KopftextIstRichtext is Int16 with false as the fifth argument, unlike Kopftext and
			// KopftextRTF just above. FusstextIstRichtext in the footer table has the same
			// pattern.
			info.AddColumn("KopftextIstRichtext", 30, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			// Adresskopf is capped at 255 characters, unlike the unlimited Anschrift columns. A
			// header value that outgrows this limit needs a new length here.
			info.AddColumn("Adresskopf", 31, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Gueltigkeitsdauer", 32, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Versandart", 33, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Lieferbedingung", 34, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Bezug", 35, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Referenzzeichen", 36, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Referenznummer", 37, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			// UStID allows 255 characters, while EUUStID at position 40 allows only 15.
			// EUSteuernummer at 76 is again 255, so these tax identifier columns do not share one
			// limit.
			info.AddColumn("UStID", 38, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Bearbeiter", 39, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("EUUStID", 40, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Infodruck", 41, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("RabattText1", 42, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("RabattText2", 43, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("RabattText3", 44, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// ProzentVon has length 10 here, the same as ProzentVon in the PJ tax table. That lets
			// a value move between the two tables without truncation.
			info.AddColumn("ProzentVon", 45, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Nettosumme", 46, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("NettosummeEuro", 47, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Wkz and WkzEuro both allow 5 characters, the same as the Wkz columns of
			// tELBELORPrintPJRechnungen.
			info.AddColumn("Wkz", 48, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Lieferschein", 49, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("WkzEuro", 50, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("BruttobetragEuro", 51, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("EntsprichtText", 52, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Vorgangsnummer", 53, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			// Telefon allows 64 characters, while Telefax allows 50.
			info.AddColumn("Telefon", 54, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Telefax", 55, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Rechnungsempfaenger", 56, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			// Rechnungsadresse is an Int32, while Rechnungsempfaenger just above it is a
			// 20-character string. The two columns cannot hold the same kind of value.
			info.AddColumn("Rechnungsadresse", 57, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Archivtext", 58, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("RabattAbsolut1", 59, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("RabattAbsolut2", 60, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("RabattAbsolut3", 61, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Projektnummer", 62, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
			// Schlussrechnung is stored as Int16, like the RabattAbsolut columns before it, rather
			// than as a separate Boolean type.
			info.AddColumn("Schlussrechnung", 63, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// ZwischensummeDiff and its Euro counterpart follow the same plain/Euro pairing as the
			// other sums. ZwischensumOhneAZR and ZwischensumOhneAZRDiff at 68 and 69 have no Euro
			// counterparts.
			info.AddColumn("ZwischensummeDiff", 64, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("ZwischensummeDiffEuro", 65, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Steuernummer", 66, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("KundenSteuerNr", 67, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("ZwischensumOhneAZR", 68, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("ZwischensumOhneAZRDiff", 69, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// The WS columns at 70 to 74 are three 255-character strings followed by two decimal
			// amounts.
			info.AddColumn("WSBestellNr", 70, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("WSKdNr", 71, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("WSEmail", 72, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("WSNettobetrag", 73, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("WSBruttobetrag", 74, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Belegkennzeichen", 75, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("EUSteuernummer", 76, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			// Timestamp is the last column of every table in this file. It is the only column that
			// passes true as the third and eighth arguments, and it is typed as a byte array. A
			// column added after it must take position 78 here, or every index must be kept
			// gap-free.
			info.AddColumn("Timestamp", 77, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintCharge zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintCharge()
		{
			// The charge table has 10 columns. Its leading group adds an Int16 ID between ConnID
			// and InfodruckId, with the same fifth/sixth flag pair as the header's leading
			// columns.
			ITableInfo info = new TableInfo("tELBELORPrintCharge", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// ID is Int16 in every table that has it. Values stop at 32767, and a larger number of
			// rows per leading group would not fit.
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Charge", 4, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// Menge is a decimal. MengeNKS, stored next to it as Int16, is the number the print
			// reads alongside the quantity.
			info.AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("ME", 6, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("MengeNKS", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Verfallsdatum is a 100-character string, not a DateTime. Any date placed here is
			// stored as text in whatever form the writer chose.
			info.AddColumn("Verfallsdatum", 8, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintFusstext zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintFusstext()
		{
			// The footer table has 8 columns: the four leading columns, the text pair, the
			// rich-text flag and Timestamp.
			ITableInfo info = new TableInfo("tELBELORPrintFusstext", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Fusstext and FusstextRTF repeat the header's Kopftext/KopftextRTF pattern: both have
			// no length limit and set the last flag.
			info.AddColumn("Fusstext", 4, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			info.AddColumn("FusstextRTF", 5, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// FusstextIstRichtext passes false as the fifth argument, as KopftextIstRichtext does
			// in the header table.
			info.AddColumn("FusstextIstRichtext", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintLieferadressen zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintLieferadressen()
		{
			// The delivery address table has 9 columns. Its first six positions match those of the
			// delivery info table below: ConnID, ID, InfodruckId, InfodruckDatum, Belegart,
			// BelegnummerFormatiert.
			ITableInfo info = new TableInfo("tELBELORPrintLieferadressen", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Belegart allows 50 characters here, the same as Belegart in the header table and in
			// the delivery info table.
			info.AddColumn("Belegart", 4, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// BelegnummerFormatiert allows 50 characters, while the unformatted Belegnummer in the
			// header and PJ tables allows only 20.
			info.AddColumn("BelegnummerFormatiert", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// Lieferanschrift here uses the same unlimited-string pattern as Lieferanschrift in
			// the header table.
			info.AddColumn("Lieferanschrift", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			// PrintHeader is Int16 with false as the fifth argument, the same pattern as the
			// rich-text flags and the layout columns of tELBELORPrintMain.
			info.AddColumn("PrintHeader", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintLieferinfo zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintLieferinfo()
		{
			// The delivery info table has 11 columns at positions 0 to 10, with Timestamp last at
			// 10.
			ITableInfo info = new TableInfo("tELBELORPrintLieferinfo", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			info.AddColumn("Belegart", 4, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("BelegnummerFormatiert", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			// Menge and MengeNKS repeat the quantity pair of the charge table, with the same
			// types.
			info.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("MengeNKS", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Mengeneinheit allows 5 characters here, while ME in tELBELORPrintCharge allows 10. A
			// unit longer than 5 characters fits one table but not the other.
			info.AddColumn("Mengeneinheit", 8, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			// Lieferdatum is a 20-character string rather than a DateTime, like Verfallsdatum in
			// the charge table. It holds text as written.
			info.AddColumn("Lieferdatum", 9, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintMain zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintMain()
		{
			// tELBELORPrintMain holds only the print position type, the running sum and layout
			// flags. The values to print per position are kept in the other temp tables, which
			// share the same ConnID and Infodruck columns.
			ITableInfo info = new TableInfo("tELBELORPrintMain", true, true);
			// The leading group here is the same as in the charge table: ConnID, ID, InfodruckId,
			// InfodruckDatum at positions 0 to 3.
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// PrintPosType is Int16 with the usual data flag pair, while Seitenumbruch and
			// Anzahlung below pass false as the fifth argument.
			info.AddColumn("PrintPosType", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// lfdSumme is the only amount column in this table, and it has no Euro counterpart.
			info.AddColumn("lfdSumme", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Seitenumbruch and Anzahlung use the same Int16, fifth-argument-false pattern as
			// PrintHeader and the rich-text flags.
			info.AddColumn("Seitenumbruch", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Anzahlung", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintPJRechnungen zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintPJRechnungen()
		{
			// The PJ invoice table has 17 columns at positions 0 to 16.
			ITableInfo info = new TableInfo("tELBELORPrintPJRechnungen", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Infotyp is an Int16 code. PJInfotypText at position 15 gives it an 80-character text
			// column in the same row.
			info.AddColumn("Infotyp", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// Belegbezeichnung allows 100 characters, while Belegnummer just below keeps the
			// 20-character limit it has in the header table.
			info.AddColumn("Belegbezeichnung", 5, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Belegnummer", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Belegdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// EntsprichtText allows 30 characters here but only 20 in tELBELORPrintBelegKopfVK.
			// Text copied from this table to the header must fit the shorter length.
			info.AddColumn("EntsprichtText", 8, false, 30, true, false, false, false, false, false, false, false, typeof(System.String));
			// Netto, NettoEuro, Brutto and BruttoEuro sit next to each other at 9 to 12, each
			// plain value directly followed by its Euro value.
			info.AddColumn("Netto", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("NettoEuro", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Brutto", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("BruttoEuro", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// Wkz and WkzEuro allow 5 characters, as in the header table.
			info.AddColumn("Wkz", 13, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("WkzEuro", 14, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("PJInfotypText", 15, false, 80, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
		/// <summary>
		/// Gibt das Schema für tELBELORPrintPJRechnungenSteuer zurück.
		/// </summary>
		/// <returns>Das Schema</returns>
		public static ITableInfo GetInfoTempPrintPJRechnungenSteuer()
		{
			// The tax table has 15 columns. Its leading group has six columns instead of four:
			// ConnID, ID, PrintPosID, Steuercode, InfodruckId and InfodruckDatum, at positions 0
			// to 5. Data columns start at 6.
			ITableInfo info = new TableInfo("tELBELORPrintPJRechnungenSteuer", true, true);
			info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// PrintPosID is an Int32, while ID is Int16. Steuercode comes in at position 3, ahead
			// of the Infodruck pair, so those two columns sit two places later than in the other
			// tables.
			info.AddColumn("PrintPosID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("Steuercode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			info.AddColumn("InfodruckId", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			info.AddColumn("InfodruckDatum", 5, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime));
			// Steuersatz has no Euro counterpart. Steuerbasis and Steuerbetrag at 7 to 10 each
			// have one, directly after the plain value.
			info.AddColumn("Steuersatz", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Steuerbasis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SteuerbasisEuro", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("Steuerbetrag", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("SteuerbetragEuro", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			info.AddColumn("ProzentVon", 11, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			// Steuertext and SteuertextEuro both allow 100 characters, so a text that fits one
			// column fits the other.
			info.AddColumn("Steuertext", 12, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			info.AddColumn("SteuertextEuro", 13, false, 100, true, false, false, false, false, false, false, false, typeof(System.String));
			// As in every other table, Timestamp comes last, here at position 14.
			info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
			return info;
		}
	}
}

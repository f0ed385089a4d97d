/*
 * Builds the column schema of the table named "ELBELORArchivEKBelege" as an ITableInfo, inside the
 * partial MainEntityTableInfo, which implements IEntityTableInfoProvider and ITableInfoProvider. A
 * single static method creates a new TableInfo, registers 147 columns with ordinals 0 to 146 in
 * one fixed order, and returns the object. The method reads and writes no fields, so separate
 * calls share no state. Each column is given as a name, an ordinal, one boolean, a numeric length,
 * eight more booleans and a CLR type. Most columns pass the same flag values, and the comments
 * below mark the few that differ.
 */
using System;
using System.Diagnostics.CodeAnalysis;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	/// <summary>The class contains table definitions for the Main entity tables.</summary>
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
    #region local table HTableLokalArchivEKBelege
    /// <summary>
    /// The method is static and takes no parameters, so no instance is needed to call it. Every
    /// call builds a new TableInfo, so a caller that changes the result does not affect later
    /// calls. The ordinals run without gaps from 0 to 146 in the same order as the AddColumn calls.
    /// When a column is inserted or removed, the ordinals of all later columns have to be
    /// renumbered to keep that sequence.
    /// </summary>
    public static ITableInfo GetInfoArchivEKBelege()
    {
      // The table name string and the two true flags are passed to the constructor as they stand.
      // All columns are added to this same object before it is returned.
      var tableInfo = new TableInfo("ELBELORArchivEKBelege", true, true);
      // Every call passes its arguments in this order: name, ordinal, a boolean, a length, eight
      // booleans, then the type. AenderungsNr, BelID and Mandant are the only columns whose sixth
      // argument is true. Like a small set of flag columns further down, they also pass false as
      // the fifth argument. For example, AenderungsNr has ordinal 0 and length 0 and is an int.
      tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
      // Mandant differs from AenderungsNr and BelID only in two ways: its type is short, and its
      // tenth argument is true. No other column in the table sets the tenth argument.
      tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      // From this column on, the fifth argument is true unless a later comment names the column as
      // an exception. Every column that is not a string passes 0 as its length, whether it is an
      // int, short, DateTime, decimal, double or byte[].
      tableInfo.AddColumn("Aenderungsdatum", 3, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      // String columns carry their width in the fourth argument. Belegkennzeichen passes 3,
      // Belegart and Matchcode pass 50, and A0Empfaenger passes 20.
      tableInfo.AddColumn("Belegkennzeichen", 4, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Belegart", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Belegjahr", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Belegdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("Belegnummer", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Matchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Periode", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Budgetperiode", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      // The A0 address block covers ordinals 12 to 23, twelve columns in all. It is the only
      // address block with an Empfaenger string, and the only one with its own Matchcode column.
      tableInfo.AddColumn("A0Empfaenger", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Anrede", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Name1", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Name2", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Ansprechpartner", 16, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Zusatz", 17, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0AnsprechpartnerID", 18, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("A0Matchcode", 19, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Strasse", 20, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Land", 21, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0PLZ", 22, false, 24, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A0Ort", 23, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      // The A1 block covers ordinals 24 to 34. Where A0 starts with the Empfaenger string, A1
      // starts with an int AdressNr, and A1 has no Matchcode. The shared address fields use the
      // same widths in every block: Anrede, Name1 and Name2 take 50; Ansprechpartner, Zusatz and
      // Strasse take 64; Land takes 3, PLZ 24 and Ort 40.
      tableInfo.AddColumn("A1AdressNr", 24, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("A1Anrede", 25, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1Name1", 26, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1Name2", 27, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1Ansprechpartner", 28, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1Zusatz", 29, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1AnsprechpartnerID", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("A1Strasse", 31, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1Land", 32, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1PLZ", 33, false, 24, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A1Ort", 34, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      // Ordinals 35 to 42 mix two kinds of reference columns. Rechnungsadresse and Abholadresse
      // are ints, while RechnungVon and Fremdfertiger are 20-character strings. Each of the four
      // is followed by an int AnsprechpartnerID column, except Fremdfertiger.
      tableInfo.AddColumn("Lieferantengruppe", 35, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Rechnungsadresse", 36, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("RechnungAnsprechpartnerID", 37, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("RechnungVon", 38, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("RechnungVonAnsprechpartnerID", 39, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Abholadresse", 40, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("AbholadresseAnsprechpartnerID", 41, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Fremdfertiger", 42, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      // Preiskennzeichen is the first column after the opening three to pass false as the fifth
      // argument. The other columns that do so are the three RabattAbsolut columns, A1Besteuerung,
      // StatusSperre, StatusStatistiklauf, RecalcBrutto, XMLExport, XMLIstExportiert, VorID,
      // IstSammelbeleg and Timestamp. All of them are short except VorID, which is an int, and
      // Timestamp, which is a byte[].
      tableInfo.AddColumn("Preiskennzeichen", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Lieferwoche", 44, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Liefertermin", 45, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("WKz", 46, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      // WKzKursFw is the only double column in the table. Every other fractional column, such as
      // the Rabatt, Netto, Steuer and Brutto amounts, is declared as decimal.
      tableInfo.AddColumn("WKzKursFw", 47, false, 0, true, false, false, false, false, false, false, false, typeof(double));
      tableInfo.AddColumn("Bearbeiter", 48, false, 128, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Kostenstelle", 49, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Kostentraeger", 50, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Sprache", 51, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      // Discounts are stored in three blocks of five columns each: ordinals 52–56, 57–61 and
      // 62–66. Every block uses the same order: Rabatt, Rabattbetrag and Rabattbasis as decimals,
      // then RabattAbsolut as a short with the fifth argument false, then Rabatttext as a
      // 40-character string.
      tableInfo.AddColumn("Rabatt1", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Rabattbetrag1", 53, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Rabattbasis1", 54, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("RabattAbsolut1", 55, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Rabatttext1", 56, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Rabatt2", 57, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Rabattbetrag2", 58, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Rabattbasis2", 59, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("RabattAbsolut2", 60, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Rabatttext2", 61, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Rabatt3", 62, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Rabattbetrag3", 63, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Rabattbasis3", 64, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("RabattAbsolut3", 65, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Rabatttext3", 66, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      // Kopftext through FusstextRTF, ordinals 67 to 72, are strings with length 0 and the twelfth
      // argument true. Memo and Steuertext are the only other columns set this way. Across the
      // whole table, a string passes 0 as its length only when this twelfth argument is true.
      tableInfo.AddColumn("Kopftext", 67, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("KopftextHTML", 68, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("KopftextRTF", 69, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("Fusstext", 70, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("FusstextHTML", 71, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("FusstextRTF", 72, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("Formularvariante", 73, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Referenznummer", 74, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Referenzzeichen", 75, false, 80, true, false, false, false, false, false, false, false, typeof(string));
      // Ordinals 76 to 82 are all decimal. Nettobetrag and Bruttobetrag each have a variant with
      // the EW suffix placed right after them: Nettobetrag at 78 is followed by NettobetragEW at
      // 79, and Bruttobetrag at 81 by BruttobetragEW at 82.
      tableInfo.AddColumn("ZWInternEW", 76, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Zwischensumme", 77, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Nettobetrag", 78, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("NettobetragEW", 79, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Steuerbetrag", 80, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Bruttobetrag", 81, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("BruttobetragEW", 82, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      tableInfo.AddColumn("Besteuerung", 83, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("LagerJobID", 84, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Memo", 85, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      // EULand has width 2, whereas every Land column in the address blocks has width 3. EUUStID
      // has width 15.
      tableInfo.AddColumn("EULand", 86, false, 2, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("EUUStID", 87, false, 15, true, false, false, false, false, false, false, false, typeof(string));
      // A1Besteuerung is a short with the fifth argument false. Besteuerung at ordinal 83 is also
      // a short, but it passes true as the fifth argument.
      tableInfo.AddColumn("A1Besteuerung", 88, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Wareneingangscode", 89, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Status", 90, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      // StatusSperre differs from the surrounding Status columns because it passes false as the
      // fifth argument. StatusStatistiklauf at ordinal 95 does the same.
      tableInfo.AddColumn("StatusSperre", 91, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("StatusBearbeiter", 92, false, 128, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("StatusDatum", 93, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("StatusStatistik", 94, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("StatusStatistiklauf", 95, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // The A2, A3 and A4 blocks each hold the same nine fields, in the same order and with the
      // same widths, and none of them has an ID or number column. Because each block spans nine
      // ordinals, A2 starts at 111, A3 at 120 and A4 at 129, and A4 ends at 137.
      tableInfo.AddColumn("FibuTAN", 96, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Journal", 97, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Druckprozess", 98, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Lieferschein", 99, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Verkehrszweig", 100, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Geschaeftsart", 101, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Lieferbedingung", 102, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("Versand", 103, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("ReferenzBelID", 104, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("ReferenzSteuerPeriode", 105, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Zession", 106, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("ZessionDatum", 107, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      tableInfo.AddColumn("Zessionar", 108, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("SaveStatus", 109, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Auswertungskennzeichen", 110, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Anrede", 111, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Name1", 112, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Name2", 113, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Ansprechpartner", 114, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Zusatz", 115, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Strasse", 116, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Land", 117, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2PLZ", 118, false, 24, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A2Ort", 119, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Anrede", 120, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Name1", 121, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Name2", 122, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Ansprechpartner", 123, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Zusatz", 124, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Strasse", 125, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Land", 126, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3PLZ", 127, false, 24, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A3Ort", 128, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Anrede", 129, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Name1", 130, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Name2", 131, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Ansprechpartner", 132, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Zusatz", 133, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Strasse", 134, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Land", 135, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4PLZ", 136, false, 24, true, false, false, false, false, false, false, false, typeof(string));
      tableInfo.AddColumn("A4Ort", 137, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      // RecalcBrutto, XMLExport and XMLIstExportiert, at ordinals 138 to 140, are shorts with the
      // fifth argument false. BelegHerkunft at 141 is also a short, but it passes true.
      tableInfo.AddColumn("RecalcBrutto", 138, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("XMLExport", 139, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("XMLIstExportiert", 140, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("BelegHerkunft", 141, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      // VorID is the only int column after the opening three that passes false as the fifth
      // argument. The other int ID columns, such as ReferenzBelID and LagerJobID, pass true.
      tableInfo.AddColumn("VorID", 142, false, 0, false, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Steuertext", 143, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      tableInfo.AddColumn("IstSammelbeleg", 144, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("BruttobetragNichtSkontierfaehig", 145, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // Timestamp is the last column and the only byte[] column. It is also the only column whose
      // third and eighth arguments are true. At ordinal 146 it brings the total to 147 columns, so
      // the next column added would take ordinal 147.
      tableInfo.AddColumn("Timestamp", 146, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
      
      // The method returns the same object that received every AddColumn call, typed as
      // ITableInfo. The method keeps no reference to it after returning.
      return tableInfo;
    }
    #endregion local table HTableLokalArchivEKBelege

	}
 }

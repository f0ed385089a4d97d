/*
 * Builds the column description of the table "KHKEKBelege" as an ITableInfo, inside one part of a
 * partial class. A single static method creates the table object and adds 145 columns to it, with
 * consecutive ordinals from 0 to 144. Each column gets its name, its ordinal, a run of flags, a
 * numeric size and its CLR type. No field or other state is shared, so every call builds and
 * returns a new object. The columns form recurring blocks, such as five numbered address groups
 * and three discount groups, and the argument patterns repeat from block to block.
 */
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Takes no arguments and reads no field, so the result depends only on the literal calls
		/// below; changing a column means editing its call here. Nothing in this method checks for
		/// duplicate names or ordinals. How a repeated name is handled is left to AddColumn.
		/// </summary>
		public static ITableInfo GetInfoEKBelege()
		{
			// The two true arguments are the only table-level settings given here. Every AddColumn
			// call below is made on t, and t itself is returned, so the columns reach the caller
			// only through this one instance.
			ITableInfo t = new TableInfo("KHKEKBelege", true, true);
			// Every call uses the same layout: name, ordinal, one flag, a size, eight more flags,
			// then the type. BelID and Mandant are the only columns whose second flag after the
			// size is true. BelID alone sets the fifth flag after the size, and Mandant alone sets
			// the sixth. BelID is an int while Mandant is a short.
			t.AddColumn("BelID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			t.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// The common pattern starts here: a false flag, a size, then true followed by seven
			// false flags. The size is nonzero only for string columns, from 2 up to 128. Every
			// int, short, decimal, double, DateTime and byte[] column passes 0.
			t.AddColumn("Belegkennzeichen", 2, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Belegart", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Belegjahr", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Belegdatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			t.AddColumn("Belegnummer", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Matchcode", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Periode", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Budgetperiode", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// First of five address groups, A0 through A4. A0 alone has Empfaenger and Matchcode,
			// and A1 starts with an int AdressNr instead; only A0 and A1 carry an
			// AnsprechpartnerID. Across all five groups the text sizes match: Anrede, Name1 and
			// Name2 are 50; Ansprechpartner, Zusatz and Strasse are 64; Land 3, PLZ 24 and Ort 40.
			t.AddColumn("A0Empfaenger", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Anrede", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Name1", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Name2", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Ansprechpartner", 14, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Zusatz", 15, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0AnsprechpartnerID", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("A0Matchcode", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Strasse", 18, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Land", 19, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0PLZ", 20, false, 24, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A0Ort", 21, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1AdressNr", 22, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("A1Anrede", 23, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1Name1", 24, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1Name2", 25, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1Ansprechpartner", 26, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1Zusatz", 27, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1AnsprechpartnerID", 28, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("A1Strasse", 29, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1Land", 30, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1PLZ", 31, false, 24, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A1Ort", 32, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Lieferantengruppe", 33, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			// Rechnungsadresse, Abholadresse and the AnsprechpartnerID columns next to them are
			// ints. RechnungVon in between is a string of size 20, the same size as A0Empfaenger
			// and Fremdfertiger.
			t.AddColumn("Rechnungsadresse", 34, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("RechnungAnsprechpartnerID", 35, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("RechnungVon", 36, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("RechnungVonAnsprechpartnerID", 37, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Abholadresse", 38, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("AbholadresseAnsprechpartnerID", 39, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Fremdfertiger", 40, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Preiskennzeichen is the first column after the two leading ones whose first flag
			// after the size is false. Fifteen columns use that setting: BelID, Mandant, this one,
			// RabattAbsolut1-3, A1Besteuerung, StatusSperre, StatusStatistiklauf, RecalcBrutto,
			// XMLExport, XMLIstExportiert, VorID, IstSammelbeleg and Timestamp.
			t.AddColumn("Preiskennzeichen", 41, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Lieferwoche", 42, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Liefertermin", 43, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			t.AddColumn("WKz", 44, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			// WKzKursFw is the only double column. Every amount column, such as Rabattbetrag or
			// Nettobetrag, is decimal, so a value moving between this column and those amounts
			// changes between binary and decimal floating point.
			t.AddColumn("WKzKursFw", 45, false, 0, true, false, false, false, false, false, false, false, typeof(double));
			t.AddColumn("Bearbeiter", 46, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Kostenstelle", 47, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Kostentraeger", 48, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Sprache", 49, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			// There are three discount groups, each taking five consecutive ordinals in the same
			// order. Rabatt, Rabattbetrag and Rabattbasis are decimal, RabattAbsolut is a short
			// with the first flag after the size false, and Rabatttext is a string of size 40.
			// Group n therefore starts at 45 + 5n: Rabatt1 at 50, Rabatt2 at 55 and Rabatt3 at 60.
			// Inserting a fourth group here would shift every ordinal from 65 on.
			t.AddColumn("Rabatt1", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Rabattbetrag1", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Rabattbasis1", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("RabattAbsolut1", 53, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Rabatttext1", 54, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Rabatt2", 55, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Rabattbetrag2", 56, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Rabattbasis2", 57, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("RabattAbsolut2", 58, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Rabatttext2", 59, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Rabatt3", 60, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Rabattbetrag3", 61, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Rabattbasis3", 62, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("RabattAbsolut3", 63, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Rabatttext3", 64, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			// Kopftext and Fusstext each come in three string columns: plain, HTML and RTF. With
			// Memo and Steuertext these make eight columns, the only ones whose last flag is true.
			// All eight pass size 0 although they are strings, and no other string column passes
			// 0.
			t.AddColumn("Kopftext", 65, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("KopftextHTML", 66, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("KopftextRTF", 67, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("Fusstext", 68, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("FusstextHTML", 69, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("FusstextRTF", 70, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("Formularvariante", 71, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Referenznummer", 72, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Referenzzeichen", 73, false, 80, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("ZWInternEW", 74, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// The decimal totals come as pairs with and without the EW suffix, for
			// ZWIntern/Zwischensumme, Nettobetrag and Bruttobetrag. Steuerbetrag has no EW twin.
			t.AddColumn("Zwischensumme", 75, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Nettobetrag", 76, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("NettobetragEW", 77, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Steuerbetrag", 78, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Bruttobetrag", 79, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("BruttobetragEW", 80, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			t.AddColumn("Besteuerung", 81, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("LagerJobID", 82, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Memo", 83, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			// EULand has size 2, while every other Land column, from A0 to A4, has size 3.
			t.AddColumn("EULand", 84, false, 2, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("EUUStID", 85, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			// A1Besteuerung sits here at 86, not next to A1Ort at 32, because each ordinal follows
			// the column's position in this list. Unlike Besteuerung at 81, its first flag after
			// the size is false.
			t.AddColumn("A1Besteuerung", 86, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Wareneingangscode", 87, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Status", 88, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// In the Status run, only StatusSperre and StatusStatistiklauf have the first flag
			// after the size false. StatusBearbeiter has size 128, the same as Bearbeiter at 46,
			// the largest size any column passes.
			t.AddColumn("StatusSperre", 89, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("StatusBearbeiter", 90, false, 128, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("StatusDatum", 91, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			t.AddColumn("StatusStatistik", 92, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("StatusStatistiklauf", 93, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("FibuTAN", 94, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Journal", 95, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("Druckprozess", 96, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Lieferschein is a string of size 20. The four code-like strings after it have size
			// 10, as do Lieferantengruppe, Formularvariante and Auswertungskennzeichen.
			t.AddColumn("Lieferschein", 97, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Verkehrszweig", 98, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Geschaeftsart", 99, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Lieferbedingung", 100, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("Versand", 101, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			// ReferenzBelID is an int, like BelID, but it uses the common flag pattern, not the
			// one BelID has.
			t.AddColumn("ReferenzBelID", 102, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("ReferenzSteuerPeriode", 103, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Zession", 104, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("ZessionDatum", 105, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			t.AddColumn("Zessionar", 106, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("SaveStatus", 107, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Auswertungskennzeichen", 108, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			// A2, A3 and A4 hold nine text fields each and have none of the ID columns of A0 and
			// A1. Each group spans nine ordinals: A2 starts at 109, A3 at 118 and A4 at 127,
			// ending with A4Ort at 135.
			t.AddColumn("A2Anrede", 109, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Name1", 110, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Name2", 111, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Ansprechpartner", 112, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Zusatz", 113, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Strasse", 114, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Land", 115, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2PLZ", 116, false, 24, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A2Ort", 117, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Anrede", 118, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Name1", 119, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Name2", 120, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Ansprechpartner", 121, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Zusatz", 122, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Strasse", 123, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Land", 124, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3PLZ", 125, false, 24, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A3Ort", 126, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Anrede", 127, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Name1", 128, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Name2", 129, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Ansprechpartner", 130, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Zusatz", 131, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Strasse", 132, false, 64, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Land", 133, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4PLZ", 134, false, 24, true, false, false, false, false, false, false, false, typeof(string));
			t.AddColumn("A4Ort", 135, false, 40, true, false, false, false, false, false, false, false, typeof(string));
			// RecalcBrutto, XMLExport and XMLIstExportiert are shorts with the first flag after
			// the size false, the same setting IstSammelbeleg uses at 142. BelegHerkunft, just
			// after them, is a short with the common pattern.
			t.AddColumn("RecalcBrutto", 136, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("XMLExport", 137, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("XMLIstExportiert", 138, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("BelegHerkunft", 139, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// VorID and BelID are the only int columns whose first flag after the size is false.
			// VorID otherwise matches the common pattern, with none of BelID's other flags set.
			t.AddColumn("VorID", 140, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			t.AddColumn("Steuertext", 141, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			t.AddColumn("IstSammelbeleg", 142, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			t.AddColumn("BruttobetragNichtSkontierfaehig", 143, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp is the only column with the flag before the size true, and the only one
			// whose fourth flag after the size is true. It is also the only byte[] column. Its
			// ordinal 144 is the highest, so a column appended after it takes 145.
			t.AddColumn("Timestamp", 144, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			// The returned object holds the 145 columns added above, with ordinals 0 through 144
			// and no gaps, as the literal arguments show.
			return t;
		}
	}
}

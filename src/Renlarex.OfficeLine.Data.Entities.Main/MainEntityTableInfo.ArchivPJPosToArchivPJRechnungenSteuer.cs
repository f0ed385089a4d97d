/*
 * Builds schema descriptions for six archive tables whose names start with ELBELOR. Each method
 * creates a TableInfo and registers every column in order, giving its name, ordinal, a length, a
 * fixed run of boolean flags and its CLR type. The methods share no state. Every call builds and
 * returns a new ITableInfo, so callers get independent objects, repeated calls redo all the work,
 * and the methods can be called in any order. Every table opens with a run of columns whose sixth
 * argument is true, includes a Mandant column whose tenth argument is also true, and ends with a
 * Timestamp column of type byte array.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;
using Renlarex.OfficeLine.Data;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
#pragma warning disable 0105
    using System;

#pragma warning restore 0105


    /// <summary>
    /// Provides column and table information for main-specific entities.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
		
		/// <summary>
		/// Returns table information for entity archivpjpos.
		/// </summary>
        public static ITableInfo GetInfoArchivPJPos()
        {
			// The constructor receives the table name and two true flags, the same arguments used
			// for all six tables. Columns are then added with ordinals 0 through 107, each equal
			// to its call's position. A column inserted in the middle needs every later ordinal
			// raised by one to keep that match.
			ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORArchivPJPos", true, true );
			
			// AenderungsNr, BelPosID, Erfassungstyp and Mandant are the only columns in this table
			// with the sixth argument true, and each has the fifth argument false. Copy this exact
			// flag pattern when adding another column to this leading group.
			info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Erfassungstyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Mandant is the only column in the table with the tenth argument set to true. The
			// same Mandant flag pattern appears in all six tables, always as the last column of
			// the leading group.
			info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// From BelID onward the sixth argument is false. The fifth argument is true for most
			// columns and false for a named set of short and int columns, such as
			// StuecklistenAndruck, EinzelpreisManuell, IstErledigt and BezugPosition.
			info.AddColumn("BelID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Index", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// The fourth argument holds a length only for string columns, for example 50 here, 31
			// for Artikelnummer, 15 for the three article group columns and 5 for unit columns.
			// Columns of every other type pass 0.
			info.AddColumn("Position", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("PosType", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Status", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Artikelnummer", 10, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("AuspraegungID", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Artikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Hauptartikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Vaterartikelgruppe", 14, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("StuecklistenTyp", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// StuecklistenAndruck differs from its neighbours by passing false as the fifth
			// argument, like the other short columns in that set.
			info.AddColumn("StuecklistenAndruck", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Nachweispflicht", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Bezeichnung1", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Bezeichnung2", 19, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Lieferwoche", 20, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Liefertermin is one of two DateTime columns in these tables; the other is Belegdatum
			// in ELBELORArchivPJRechnungen. Both pass a length of 0.
			info.AddColumn("Liefertermin", 21, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			info.AddColumn("Steuercode", 22, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Steuerperiode", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Steuerklasse", 24, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Erloescode", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Wareneinsatzcode", 26, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Warenbestandcode", 27, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// The three Sachkonto columns and the two cost columns that follow all share a length
			// of 20.
			info.AddColumn("Sachkonto", 28, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("SachkontoWZ", 29, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("SachkontoWB", 30, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Kostenstelle", 31, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Kostentraeger", 32, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Decimal columns pass only a length of 0 and no precision or scale. Any numeric
			// precision therefore comes from somewhere other than these calls.
			info.AddColumn("Einzelpreis", 33, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("EinzelpreisNks", 34, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// EinzelpreisManuell, RabattfaehigPos and RabattfaehigArtikel pass false as the fifth
			// argument, while Einzelpreis and EinzelpreisNks around them pass true.
			info.AddColumn("EinzelpreisManuell", 35, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("RabattfaehigPos", 36, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("RabattfaehigArtikel", 37, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Rabatt", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Rabattbetrag", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Gesamtpreis", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GesamtpreisIntern", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GesamtpreisInternBrutto", 42, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GesamtpreisInternEW", 43, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("IstGewaehrleistung", 44, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("MittlererEK", 45, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Roherloesberechnung", 46, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Festpreis", 47, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Roherloes", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Menge", 49, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Mengeneinheit and the other unit columns (MengeBasiseinheit, MengeVKEinheit,
			// MengeVPEinheit, MengeGPEinheit) all use a string length of 5.
			info.AddColumn("Mengeneinheit", 50, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeArt", 51, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("MengeBasis", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MengeBasiseinheit", 53, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeBasisNKS", 54, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("MengeVKEinheit", 55, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeVKUmrechnung", 56, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// MengeVKBerechnung and MengeVKDimensionen are strings of length 50, unlike the short
			// unit strings around them.
			info.AddColumn("MengeVKBerechnung", 57, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeVKDimensionen", 58, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeVKNKS", 59, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("MengeVPEinheit", 60, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeVPUmrechnung", 61, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MengeVPNKS", 62, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// Dimensionstext pairs a length of 0 with the last boolean set to true. Only its HTML
			// and RTF variants, the three Langtext columns, the three ZubehoerText columns and
			// Artikelmemo share this pattern. Every other string column gives an explicit length
			// and a false last flag.
			info.AddColumn("Dimensionstext", 63, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("DimensionstextHTML", 64, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("DimensionstextRTF", 65, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("Langtext", 66, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("LangtextHTML", 67, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("LangtextRTF", 68, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("Preiseinheit", 69, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// IstErledigt, Seitenumbruch and Provisionsfaehig form another run of short columns
			// with the fifth argument false.
			info.AddColumn("IstErledigt", 70, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Seitenumbruch", 71, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Provisionsfaehig", 72, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Provisionssatz", 73, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Provision", 74, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Chargenpflicht", 75, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Einzelgewicht", 76, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Gesamtgewicht", 77, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("MengeGPEinheit", 78, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("MengeGPUmrechnung", 79, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GrundpreisBasis", 80, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// IstReserviert breaks the run of true fifth arguments around it, as does
			// Lagerplatzzuordnung at ordinal 87.
			info.AddColumn("IstReserviert", 81, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Variantendruck", 82, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Artikelart", 83, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("RessourcenRef", 84, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("BildTan", 85, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("FibuTanAZ", 86, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Lagerplatzzuordnung", 87, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// SaveStatus is an int column with the fifth argument true. Its ordinal 88 sits
			// between Lagerplatzzuordnung and ProjektEKBelPosID.
			info.AddColumn("SaveStatus", 88, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("ProjektEKBelPosID", 89, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("GGBerechnet", 90, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Of the four GG columns, only GGErfuelltProjekt is a short, and only it has the fifth
			// argument false. The other three are decimals with it true.
			info.AddColumn("GGErfuelltProjekt", 91, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("GGGeliefert", 92, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("GGBestellt", 93, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("UrsprungsID", 94, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("ZubehoerKennung", 95, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// The ZubehoerText trio repeats the length 0, last-flag-true pattern of the
			// Dimensionstext and Langtext trios.
			info.AddColumn("ZubehoerText", 96, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("ZubehoerTextHTML", 97, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("ZubehoerTextRTF", 98, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			info.AddColumn("ZubehoerID", 99, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Artikelmemo", 100, false, 0, true, false, false, false, false, false, false, true, typeof(string));
			// MittlererEKManuell passes false as the fifth argument, while MittlererEK at ordinal
			// 45 passes true.
			info.AddColumn("MittlererEKManuell", 101, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("Einzeleigenmasse", 102, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Gesamteigenmasse", 103, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("SCKennzeichen", 104, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			info.AddColumn("IstSkontierfaehig", 105, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			// BezugPosition is the last ordinary column, at ordinal 106. It passes false as the
			// fifth argument, which makes it the only int column in this table to do so.
			info.AddColumn("BezugPosition", 106, false, 0, false, false, false, false, false, false, false, false, typeof(int));
			// Timestamp is the only column whose third and eighth arguments are true, and it is
			// always registered last. In this table its ordinal is 107, so a new column added
			// before it must take 107 and push Timestamp to 108.
			info.AddColumn("Timestamp", 107, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
		
		/// <summary>
		/// Returns table information for entity archivpjposchargen.
		/// </summary>
        public static ITableInfo GetInfoArchivPJPosChargen()
        {
			// The table is built with the same two true flags as the others, but here the leading
			// group is eight columns long. Every column up to BestandsID has the sixth argument
			// true, and only Menge and Timestamp follow it.
			ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORArchivPJPosChargen", true, true );
			
			info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// BelPosStID and PlatzID extend the leading group that BelPosID starts. The Lager and
			// SerienNr tables repeat them at ordinals 2 and 3.
			info.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("PlatzID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Charge is a string of length 50 that still belongs to the leading group. This shows
			// that the sixth-argument flag is not limited to numeric columns.
			info.AddColumn("Charge", 4, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Erfassungstyp", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Mandant keeps its tenth argument true here at ordinal 6, matching its flag pattern
			// in the position table.
			info.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// BestandsID closes the leading group, so Menge at ordinal 8 is the first column with
			// the fifth argument true.
			info.AddColumn("BestandsID", 7, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
		
		/// <summary>
		/// Returns table information for entity archivpjposlager.
		/// </summary>
        public static ITableInfo GetInfoArchivPJPosLager()
        {
			// The leading group repeats the Chargen layout without Charge and BestandsID.
			// Erfassungstyp and Mandant therefore move down to ordinals 4 and 5.
			ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORArchivPJPosLager", true, true );
			
			info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("PlatzID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Erfassungstyp", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// MengeBasis and Menge are the only decimal columns here, both with the fifth argument
			// true, before Timestamp at ordinal 8.
			info.AddColumn("MengeBasis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
		
		/// <summary>
		/// Returns table information for entity archivpjposseriennr.
		/// </summary>
        public static ITableInfo GetInfoArchivPJPosSerienNr()
        {
			// Every column except Timestamp has the sixth argument true, so this table has no
			// column outside the leading group.
			ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORArchivPJPosSerienNr", true, true );
			
			info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("PlatzID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Seriennummer takes the slot that Charge holds in the Chargen table: a string of
			// length 50 at ordinal 4 within the leading group.
			info.AddColumn("Seriennummer", 4, false, 50, false, true, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Erfassungstyp", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
		
		/// <summary>
		/// Returns table information for entity archivpjrechnungen.
		/// </summary>
        public static ITableInfo GetInfoArchivPJRechnungen()
        {
			// The leading group here uses BelID and RechnungBelID in place of the BelPosID,
			// BelPosStID and PlatzID columns of the position tables.
			ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORArchivPJRechnungen", true, true );
			
			info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("RechnungBelID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Erfassungstyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Sortierung is the first column outside the leading group. It has the sixth argument
			// false and the fifth true, like the remaining data columns.
			info.AddColumn("Sortierung", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Infotyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			// Belegbezeichnung uses length 50, while Belegnummer and Rechnungsempfaenger use
			// length 20.
			info.AddColumn("Belegbezeichnung", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("Belegnummer", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			// Belegdatum is the only DateTime column among the invoice columns.
			info.AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			info.AddColumn("Rechnungsempfaenger", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			info.AddColumn("RechnungPeriode", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// Netto and Brutto are decimals that pass no precision, in line with every other
			// decimal column in these tables.
			info.AddColumn("Netto", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Brutto", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp stays last at ordinal 14, with the third and eighth arguments true as in
			// every table.
			info.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
		
		/// <summary>
		/// Returns table information for entity archivpjrechnungensteuer.
		/// </summary>
        public static ITableInfo GetInfoArchivPJRechnungenSteuer()
        {
			// The leading group repeats the ELBELORArchivPJRechnungen columns through Mandant and
			// then adds Steuercode. That makes six columns with the sixth argument true.
			ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("ELBELORArchivPJRechnungenSteuer", true, true );
			
			info.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("RechnungBelID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Erfassungstyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// Steuercode is a short with the sixth argument true here. In the position table it is
			// an ordinary column with the fifth argument true instead.
			info.AddColumn("Steuercode", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			// Steuerbasis and Steuerbetrag are the only data columns after the leading group. Both
			// are decimals with the fifth argument true.
			info.AddColumn("Steuerbasis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			info.AddColumn("Steuerbetrag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp ends this table at ordinal 8, keeping the closing byte array column shared
			// by all six tables.
			info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return info;
		}
	}
}

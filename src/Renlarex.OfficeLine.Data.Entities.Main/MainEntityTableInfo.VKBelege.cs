/*
 * Describes the table KHKVKBelege to the data layer by building an ITableInfo object column by
 * column. GetInfoVKBelege creates a TableInfo for that name, calls AddColumn once per column in
 * ordinal order, and returns the filled object to its caller. Each AddColumn call passes the
 * column name, its ordinal, nine boolean settings placed around a length, and the CLR type used
 * for the column's values. The method is static and keeps no state. Every call therefore yields a
 * fresh description of the same 162 columns, ordinals 0 through 161.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
    using Renlarex.OfficeLine.Data;
    using System;

    public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
    {
         /// <summary>
         /// Being static, it needs no MainEntityTableInfo instance. Nothing is cached, so all 162
         /// AddColumn calls run again on every call, and a caller that needs the schema often can
         /// hold on to the returned object.
         /// </summary>
         public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoVKBelege()
        {
            // The object is held through the ITableInfo interface, so only interface members are
            // used below. The two boolean arguments after the table name are both true and are not
            // changed anywhere later in this method.
            Renlarex.OfficeLine.Data.Schema.ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKVKBelege", true, true);
            // Every call uses the same argument layout: name, ordinal, one boolean, length, eight
            // more booleans, value type. BelID at ordinal 0 has the sixth argument true, which
            // only Mandant shares, and the ninth argument true, which no other column has.
            info.AddColumn("BelID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // Mandant is typed short, and besides the shared sixth argument it is the only column
            // with the tenth argument true. Its fifth argument is false, like BelID's, while most
            // of the columns that follow pass true there.
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // String columns give their width in the fourth argument, for example 3 for
            // Belegkennzeichen and 50 for Belegart. Every non-string column passes 0 there.
            info.AddColumn("Belegkennzeichen", 2, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegart", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegjahr", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Belegnummer", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Matchcode", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Periode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegstatus", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // After the first two columns, Interessent is the first whose fifth argument is false.
            // The same holds further down for A0Einmalkunde, Preiskennzeichen, the three
            // RabattAbsolut columns, the Provisionsfaehig and Status flags and others, nearly all
            // typed short.
            info.AddColumn("Interessent", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Columns prefixed A0 form one run from ordinal 10 to 24. Widths differ by field: 20
            // for A0Empfaenger, 3 for A0Land, 24 for A0PLZ and 40 for A0Ort. The int columns
            // A0AdressNr, A0AnsprechpartnerID and A0EinmalkundeAdrNr pass length 0.
            info.AddColumn("A0AdressNr", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("A0Empfaenger", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Anrede", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Name1", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Name2", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Zusatz", 15, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0AnsprechpartnerID", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("A0Ansprechpartner", 17, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Einmalkunde", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("A0EinmalkundeAdrNr", 19, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("A0Matchcode", 20, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Strasse", 21, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Land", 22, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0PLZ", 23, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A0Ort", 24, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // The A1 run, ordinals 25 to 35, uses the same widths as A0 for the fields both have.
            // That means 50 for Anrede and the names, 64 for Zusatz, Ansprechpartner and Strasse,
            // and 3, 24 and 40 for Land, PLZ and Ort. It has no Empfaenger, Einmalkunde or
            // Matchcode column.
            info.AddColumn("A1AdressNr", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("A1Anrede", 26, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1Name1", 27, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1Name2", 28, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1Zusatz", 29, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1AnsprechpartnerID", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("A1Ansprechpartner", 31, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1Strasse", 32, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1Land", 33, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1PLZ", 34, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A1Ort", 35, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kundengruppe", 36, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Preiskennzeichen", 37, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Rechnungsempfaenger", 38, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("RechnungAnsprechpartnerID", 39, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // A2Ansprechpartner sits at ordinal 40, away from the other A2 columns at 129 to 136,
            // so the ordinals follow call order rather than name prefix. They run without gaps, so
            // a column put in the middle would change the number of every call after it if that
            // layout is kept.
            info.AddColumn("A2Ansprechpartner", 40, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lieferwoche", 41, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Liefertermin", 42, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Tour", 43, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WKz", 44, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // WKzKursFw is the only column typed double; the Rabatt, Provision, betrag and summe
            // columns use decimal instead.
            info.AddColumn("WKzKursFw", 45, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            info.AddColumn("Belegdatum", 46, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Bearbeiter allows 128 characters, the same width as StatusBearbeiter further down.
            info.AddColumn("Bearbeiter", 47, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Versand", 48, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // Rabatt columns come in three groups of five, at ordinals 49 to 53, 54 to 58 and 59
            // to 63. Each group has three decimal columns, a short RabattAbsolut column whose
            // fifth argument is false, and a Rabatttext column 40 wide. The groups differ only in
            // their trailing digit and their ordinals.
            info.AddColumn("Rabatt1", 49, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbetrag1", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbasis1", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RabattAbsolut1", 52, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Rabatttext1", 53, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Rabatt2", 54, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbetrag2", 55, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbasis2", 56, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RabattAbsolut2", 57, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Rabatttext2", 58, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Rabatt3", 59, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbetrag3", 60, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Rabattbasis3", 61, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RabattAbsolut3", 62, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Rabatttext3", 63, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // Kopftext and Fusstext each come as three string columns with length 0 and the
            // twelfth argument true. That combination appears only on these six columns plus Memo
            // and Steuertext, which are the only string columns with no width.
            info.AddColumn("Kopftext", 64, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("KopftextHTML", 65, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("KopftextRTF", 66, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Fusstext", 67, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("FusstextHTML", 68, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("FusstextRTF", 69, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Vertreter", 70, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Provisionsfaehig", 71, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Provision and Provisionssatz are decimal with the fifth argument true, while the
            // neighbouring Provisionsfaehig and ProvisionUmsatzbezogen are short with it false.
            info.AddColumn("Provision", 72, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Provisionssatz", 73, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("ProvisionUmsatzbezogen", 74, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Provisionsgruppe", 75, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostenstelle", 76, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostentraeger", 77, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Rechnungskreis", 78, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Formularvariante", 79, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Sprache", 80, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Erloescode", 81, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Auswertungskennzeichen", 82, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Gueltigkeitsdauer", 83, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("ReferenzBelID", 84, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ReferenzSteuerPeriode", 85, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Referenznummer", 86, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Referenzzeichen", 87, false, 80, true, false, false, false, false, false, false, false, typeof(string));
            // The columns from ZWInternEW to BruttobetragEW, ordinals 88 to 94, are all decimal
            // with length 0. So are Gewicht at 95 and ZwischensummeOhneAZ at 124.
            info.AddColumn("ZWInternEW", 88, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Zwischensumme", 89, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Nettobetrag", 90, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("NettobetragEW", 91, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 92, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Bruttobetrag", 93, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BruttobetragEW", 94, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Gewicht", 95, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Besteuerung", 96, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // EULand is 2 wide, while the A0, A1 and A2 Land columns are 3 wide; EUUStID allows
            // 15.
            info.AddColumn("EULand", 97, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("EUUStID", 98, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            // A1Besteuerung is short with the fifth argument false. Besteuerung at ordinal 96 has
            // the same type but passes true there.
            info.AddColumn("A1Besteuerung", 99, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("LagerJobID", 100, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Druckprozess", 101, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Memo, like the Kopftext and Fusstext columns, has length 0 and the twelfth argument
            // true.
            info.AddColumn("Memo", 102, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // FibuTan and the columns starting with it (WE, WB, VAR, VAR2, VAR3) are spread over
            // ordinals 103, 115, 116, 121, 122 and 160. All six are int with length 0 and the
            // fifth argument true.
            info.AddColumn("FibuTan", 103, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Journal", 104, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Status", 105, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // StatusBearbeiter is 128 wide, matching Bearbeiter. Of the Status columns,
            // StatusSperre and StatusStatistiklauf pass false in the fifth argument; Status,
            // StatusDatum and StatusStatistik pass true.
            info.AddColumn("StatusBearbeiter", 106, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("StatusDatum", 107, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("StatusSperre", 108, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("StatusStatistik", 109, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("StatusStatistiklauf", 110, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("SammelrechnungSperre", 111, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Lieferbedingung", 112, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Verkehrszweig", 113, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Geschaeftsart", 114, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("FibuTanWE", 115, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("FibuTanWB", 116, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Zession", 117, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ZessionDatum", 118, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Zessionar", 119, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BelegHerkunft", 120, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("FibuTanVAR", 121, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("FibuTanVAR2", 122, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ProjektinfoBis", 123, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("ZwischensummeOhneAZ", 124, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // SaveStatus and AngKalkId are int with length 0, while PKonfigID right after them is
            // a string 20 wide.
            info.AddColumn("SaveStatus", 125, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("AngKalkId", 126, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PKonfigID", 127, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kommissionierungsfreigabe", 128, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // The A2 run, ordinals 129 to 136, has Anrede, Name1, Name2, Zusatz, Strasse, Land,
            // PLZ and Ort with the same widths as A1. Its Ansprechpartner column sits earlier at
            // ordinal 40, and it has no AnsprechpartnerID column.
            info.AddColumn("A2Anrede", 129, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2Name1", 130, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2Name2", 131, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2Zusatz", 132, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2Strasse", 133, false, 64, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2Land", 134, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2PLZ", 135, false, 24, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("A2Ort", 136, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // Werkschluessel at 3 and Abladestelle at 5 are among the narrowest string columns.
            info.AddColumn("Werkschluessel", 137, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Abladestelle", 138, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            // RecalcBrutto, XMLExport and XMLIstExportiert are short columns with the fifth
            // argument false, like the other two-state columns earlier in the list.
            info.AddColumn("RecalcBrutto", 139, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("XMLExport", 140, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("XMLIstExportiert", 141, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Bestellreferenz", 142, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lieferinfo", 143, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("DruckLieferinfoLieferadressen", 144, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // VerkaufschanceID is int, Verkaufschance is a string 50 wide, and
            // VerkaufschanceInSumme is short with the fifth argument false.
            info.AddColumn("VerkaufschanceID", 145, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Verkaufschance", 146, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VerkaufschanceInSumme", 147, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("SepaLsMandatVersionId", 148, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The WS string columns at ordinals 149 to 153 are each 255 wide, the largest width
            // given in this method. WSNettobetrag and WSBruttobetrag after them are decimal.
            info.AddColumn("WSBestellNr", 149, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WSBestellNrProduktportal", 150, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WSProduktportal", 151, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WSKdNr", 152, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WSEmail", 153, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("WSNettobetrag", 154, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("WSBruttobetrag", 155, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // VorID and BelID are the only int columns whose fifth argument is false; every other
            // int column passes true.
            info.AddColumn("VorID", 156, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Steuertext is the last of the eight string columns with length 0 and the twelfth
            // argument true.
            info.AddColumn("Steuertext", 157, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("IstSammelbeleg", 158, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // BruttobetragNichtSkontierfaehig is decimal like the other betrag columns, and
            // FibuTanVAR3 after it is the last int column before Timestamp.
            info.AddColumn("BruttobetragNichtSkontierfaehig", 159, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("FibuTanVAR3", 160, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Timestamp closes the list at ordinal 161 and is the only byte[] column. It alone has
            // the third and eighth arguments true, and like BelID and Mandant its fifth argument
            // is false.
            info.AddColumn("Timestamp", 161, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // The object created at the start is returned with all 162 columns added. The method
            // has no branches, so the column set is the same on every call.
            return info;
        }
    }
}

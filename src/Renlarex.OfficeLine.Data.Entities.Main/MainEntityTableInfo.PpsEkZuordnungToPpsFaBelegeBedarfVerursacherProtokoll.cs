/*
 * Describes five database tables for the table-info provider. Each static method builds a new
 * TableInfo named after one table, registers its columns in order through AddColumn, and returns
 * the result as ITableInfo. The methods share no state and need no call order, so every call
 * yields its own object. Each column call passes the column name, an ordinal, an int in the fourth
 * argument, nine boolean flags around it, and the CLR type the column maps to. Mandant and
 * Timestamp recur in all five tables with the same flag pattern, and Timestamp is always
 * registered last.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main;

using System;
using Renlarex.OfficeLine.Data.Schema;

public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
{
    /// <summary>
    /// Builds the column map for KHKPpsEkZuordnung, with fourteen columns at ordinals 0 to 13. Only
    /// VorPosID, BelPosIDFa and Mandant set the sixth argument, and no column here sets the ninth.
    /// A fresh TableInfo is created on every call, so a caller can change the returned object
    /// without affecting later calls.
    /// </summary>
    public static ITableInfo GetInfoPpsEkZuordnung()
    {
        // Both boolean constructor arguments are true here and in the other four methods.
        TableInfo tableInfo = new TableInfo("KHKPpsEkZuordnung", true, true);
        // Ordinals run from 0 without gaps in call order. The fourth argument is 0 for every
        // non-string column. String columns carry a positive value there unless they set the
        // twelfth argument instead.
        tableInfo.AddColumn("VorPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BelPosIDFa", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        // In every table here, Mandant is the only column with the tenth argument true, and it
        // always sets the sixth argument as well.
        tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        // Artikelnummer passes 31 in the fourth argument, the same value as Artikelnummer in
        // GetInfoPpsFaBelege.
        tableInfo.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BelIDBest", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BelPosIDBest", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BelegnummerBest", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BelIDFa", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        // MengeZugeordnet and MengeNKS leave the fifth argument false, while the Bel* and
        // AuspraegungID columns above set it. MengeNKS maps to short here, but
        // GetInfoPpsFaBelegeAGPositionen maps its MengeNKS to int.
        tableInfo.AddColumn("MengeZugeordnet", 9, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("MengeNKS", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Bedarfsdatum", 11, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("IstErledigt", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        // In all five tables, Timestamp is the only column with the third and eighth arguments
        // true, and it maps to byte[]. Its ordinal is the column count minus one: 13 here for
        // fourteen columns.
        tableInfo.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Builds KHKPpsFaBelege with 54 columns at ordinals 0 to 53. BelID and StrukturID both set the
    /// ninth argument, but only BelID also sets the sixth, alongside Mandant. The fifth argument is
    /// false only on BelID, Mandant, StrukturID, Timestamp, Aktiv and the short-typed Ist* columns.
    /// Every other column here, including the DateTime Ist*Termin columns, sets it.
    /// </summary>
    public static ITableInfo GetInfoPpsFaBelege()
    {
        TableInfo tableInfo = new TableInfo("KHKPpsFaBelege", true, true);
        // BelID is the only column in this table with both the sixth and ninth arguments true.
        tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
        tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        // StrukturID sets the ninth argument but leaves the sixth false, so the two flags are
        // chosen per column rather than always travelling together.
        tableInfo.AddColumn("StrukturID", 2, false, 0, false, false, false, false, true, false, false, false, typeof(int));
        tableInfo.AddColumn("Belegjahr", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Belegnummer", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Artikelnummer", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Variante", 6, false, 4, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Bezeichnung1", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Bezeichnung2", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Matchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        // Memo, DimText and Zusatztext are the only string columns in this table with 0 in the
        // fourth argument, and each of them sets the twelfth argument. The same pairing holds for
        // Dimensionstext in GetInfoPpsFaBelegeAGPositionen.
        tableInfo.AddColumn("Memo", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("Zeichnungsnummer", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Terminierung", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Sollmenge", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Fertigungmenge", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Bestellmenge", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Istmenge", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Sollstarttermin", 17, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Iststarttermin", 18, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Sollendtermin", 19, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Istendtermin", 20, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("VerursacherTyp", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("IstEingelastet", 22, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("IstBegonnen", 23, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("IstBeendet", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        // AenderungsIndex leaves the sixth argument false here, whereas
        // GetInfoPpsFaBelegeBedarfVerursacherProtokoll counts it among its sixth-flag columns.
        tableInfo.AddColumn("AenderungsIndex", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("IstGedruckt", 26, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("AusfuehrungsArt", 27, false, 1, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("IstEinlastungTermin", 28, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("IstBestelltTermin", 29, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("IstGeliefertTermin", 30, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("AuspraegungID", 31, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("PlatzID", 32, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("DimText", 33, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("Zusatztext", 34, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("Fertigungsart", 35, false, 2, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Projekt", 36, false, 31, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Kostentraeger", 37, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Kostenstelle", 38, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("IstGesperrt", 39, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("KapBelegungPruefen", 40, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("IstCadFreigegeben", 41, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("PKonfigID", 42, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("IstReaktiviert", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("PKonfigPosID", 44, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Sprache", 45, false, 3, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Aktiv", 46, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        // AngelegtVon, GeaendertVon and ArchiviertVon pass 128 in the fourth argument, the largest
        // such value in this file. Each one is followed by a DateTime column with the matching Am
        // suffix.
        tableInfo.AddColumn("AngelegtVon", 47, false, 128, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("AngelegtAm", 48, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("GeaendertVon", 49, false, 128, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("GeaendertAm", 50, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("ArchiviertVon", 51, false, 128, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("ArchiviertAm", 52, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        // Ordinal 53 closes the run. Inserting a column earlier means raising every later ordinal
        // by one, Timestamp included, to keep the sequence gapless.
        tableInfo.AddColumn("Timestamp", 53, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Builds KHKPpsFaBelegeAGPositionen, the largest map in this file, with 66 columns at ordinals
    /// 0 to 65. BelAGPosID repeats the pattern of BelID in GetInfoPpsFaBelege, with both the sixth
    /// and ninth arguments true. BelID and BelPosID here are plain int columns with the fifth and
    /// sixth arguments false. Quantity, date, AenderungsIndex and AusfuehrungsArt names shared with
    /// GetInfoPpsFaBelege keep the same CLR types.
    /// </summary>
    public static ITableInfo GetInfoPpsFaBelegeAGPositionen()
    {
        TableInfo tableInfo = new TableInfo("KHKPpsFaBelegeAGPositionen", true, true);
        tableInfo.AddColumn("BelAGPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
        tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("BelID", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BelPosID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Position", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("BelIDNachfolger", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("RessourceTypAG", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("RessourceNummerAg", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        // Dimensionstext is the only string column in this table with 0 in the fourth argument,
        // and it sets the twelfth argument.
        tableInfo.AddColumn("Dimensionstext", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("Kapgruppennummer", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Kapgruppenname", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        // MengeNKS maps to int and sets the fifth argument here, but in GetInfoPpsEkZuordnung it
        // is a short with the fifth argument false. Code reading both tables cannot assume one CLR
        // type for it.
        tableInfo.AddColumn("MengeNKS", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("MengeBerechnung", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("MengeDimensionen", 15, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Umrechnungsfaktor", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("IstEinmalmenge", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Leistungsgrad", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Prozentanteil", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        // Ueberlappungzeittext and Wartezeittext both pass 13 in the fourth argument. Each one
        // sits directly before a decimal column with the same base name.
        tableInfo.AddColumn("Ueberlappungzeittext", 20, false, 13, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Ueberlappungzeit", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Ueberlappungmenge", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Preis", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Lagermengeneinheit", 24, false, 5, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Sollmenge", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Fertigungmenge", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Istmenge", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Sollstarttermin", 28, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Iststarttermin", 29, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Sollendtermin", 30, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Istendtermin", 31, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Status", 32, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("AenderungsIndex", 33, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Aenderungskennzeichen", 34, false, 1, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("SollArbeitsplatzkostenRuesten", 35, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("SollArbeitsplatzkostenBetrieb", 36, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("SollLohnkostenRuesten", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("SollLohnkostenBetrieb", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("SollEinzelpreis", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("WKz", 40, false, 3, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Bestellmenge", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("AusfuehrungsArt", 42, false, 1, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("IstEinlastungTermin", 43, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("IstBestelltTermin", 44, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("IstGeliefertTermin", 45, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("IstArbeitsplatzkostenRuesten", 46, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("IstArbeitsplatzkostenBetrieb", 47, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("IstLohnkostenRuesten", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("IstLohnkostenBetrieb", 49, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("IstGesamtpreis", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Lieferausgangsmenge", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("AusfuehrungsArtAG", 52, false, 1, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("BelPosIDRessourcenliste", 53, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Materialteileart", 54, false, 3, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("IstCadFixPos", 55, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("PositionCAD", 56, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Schwundart", 57, false, 5, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Schwund", 58, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Wartezeittext", 59, false, 13, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Wartezeit", 60, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        // IstManuell through BelegungDauer leave the fifth argument false. Sollruestzeit and
        // BelegungDauer are the only decimal columns in this table to do so.
        tableInfo.AddColumn("IstManuell", 61, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("IstFixZuordnung", 62, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Sollruestzeit", 63, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("BelegungDauer", 64, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
        // Ordinal 65 makes Timestamp the last of 66 columns, with the same flag pattern as in the
        // other four tables.
        tableInfo.AddColumn("Timestamp", 65, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Builds KHKPpsFaBelegeBedarfVerursacher with twelve columns at ordinals 0 to 11. The first
    /// seven columns, BelID through Mandant, all set the sixth argument. ReferenzID, ReferenzSubID,
    /// MengeBasis and MengeLager set the fifth argument instead. No column sets the ninth argument.
    /// </summary>
    public static ITableInfo GetInfoPpsFaBelegeBedarfVerursacher()
    {
        TableInfo tableInfo = new TableInfo("KHKPpsFaBelegeBedarfVerursacher", true, true);
        // BelID sets the sixth argument but not the ninth, unlike BelID in GetInfoPpsFaBelege.
        tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("RueckmeldungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BatchID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Verursachertyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("VerursacherID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("VerursacherSubID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        // Mandant sits at ordinal 6, after the six other sixth-flag columns, rather than at
        // ordinal 1 or 2 as in the first three methods.
        tableInfo.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        // The Referenz and Menge columns are the only ones here that set the fifth argument, while
        // the sixth stays false on all of them.
        tableInfo.AddColumn("ReferenzID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("ReferenzSubID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("MengeBasis", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("MengeLager", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        // Ordinal 11 keeps Timestamp last among twelve columns.
        tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Builds KHKPpsFaBelegeBedarfVerursacherProtokoll, which repeats
    /// GetInfoPpsFaBelegeBedarfVerursacher column for column with the same types and flags. The one
    /// difference is that AenderungsIndex is inserted at ordinal 6 with the sixth argument true.
    /// Every later column shifts by one, so Mandant moves from 6 to 7, ReferenzID from 7 to 8 and
    /// Timestamp from 11 to 12, for thirteen columns. Keeping the two methods aligned means
    /// applying any shared column change in both, with this offset.
    /// </summary>
    public static ITableInfo GetInfoPpsFaBelegeBedarfVerursacherProtokoll()
    {
        TableInfo tableInfo = new TableInfo("KHKPpsFaBelegeBedarfVerursacherProtokoll", true, true);
        tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("RueckmeldungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("BatchID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Verursachertyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("VerursacherID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("VerursacherSubID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int));
        // AenderungsIndex is the one column added over the non-Protokoll table. It leaves the
        // fifth argument false and sets the sixth, so eight columns, BelID through Mandant, carry
        // the sixth argument here.
        tableInfo.AddColumn("AenderungsIndex", 6, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        // Mandant keeps its usual flag pattern but moves to ordinal 7 because AenderungsIndex now
        // occupies 6.
        tableInfo.AddColumn("Mandant", 7, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("ReferenzID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("ReferenzSubID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("MengeBasis", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("MengeLager", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        // Ordinal 12 keeps Timestamp last after the one-column shift.
        tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }
}

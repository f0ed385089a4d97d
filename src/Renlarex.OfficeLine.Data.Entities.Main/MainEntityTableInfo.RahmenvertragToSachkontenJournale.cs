/*
 * Builds the column metadata for eight database tables, one static method per table, each creating
 * a new TableInfo for its table name and registering every column in call order through AddColumn
 * before returning it as an ITableInfo. The methods share no state and call nothing from each
 * other, so they can run in any order, and each call yields a separate object. Every AddColumn
 * call passes, in order, the column name, its position, a flag, a size, eight further flags and
 * the CLR type of the column's values. Every table ends with a Timestamp column of type byte[].
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Describes the KHKRahmenvertrag table with 67 columns at positions 0 through 66. The
        /// second argument rises by one with each call, so a column inserted mid-list means raising
        /// the position of every later column to keep the run gapless and ending at Timestamp.
        /// </summary>
        public static ITableInfo GetInfoRahmenvertrag()
        {
            // A fresh TableInfo is made per call, and the two boolean constructor arguments are
            // the same in all eight methods.
            ITableInfo entityTableInfo = new TableInfo("KHKRahmenvertrag", true, true);
            // Id passes true as its sixth and ninth arguments; it is the only column in this table
            // with the ninth argument set.
            entityTableInfo.AddColumn("Id", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            // Mandant sets the sixth and tenth arguments. In every table here that has a Mandant
            // column, the tenth argument is true on Mandant and on no other column.
            entityTableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // String columns give their size as the fourth argument, here 2 for Typ and 50 for
            // Matchcode, while every non-string column in this file passes 0 there.
            entityTableInfo.AddColumn("Typ", 2, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Matchcode", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Bezeichnung1", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Bezeichnung2", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Artikelnummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            // AuspraegungId passes false as its fifth argument, unlike the string columns around
            // it, which pass true.
            entityTableInfo.AddColumn("AuspraegungId", 7, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Kto", 8, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Rahmenmenge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("Rahmenpreis", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("Wkz", 11, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Vertragsbeginn", 12, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            entityTableInfo.AddColumn("Vertragsende", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // BelID, BelPosID and Belegnummer are all int columns with the fifth argument true;
            // Belegnummer is an int here, not a string.
            entityTableInfo.AddColumn("BelID", 14, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("BelPosID", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Belegnummer", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Ueberbuchbar", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("IstBeendet", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Erstellt", 19, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            entityTableInfo.AddColumn("ErstelltBearbeiter", 20, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Geaendert", 21, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            entityTableInfo.AddColumn("GeaendertBearbeiter", 22, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Beendetdatum", 23, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // From IstAbrufErstellt onward many numeric columns pass false as the fifth argument,
            // so the fifth argument must be copied per column rather than assumed from its
            // neighbours.
            entityTableInfo.AddColumn("IstAbrufErstellt", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("BelIdAbruf", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("VertragsnummerExtern", 26, false, 25, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Aktiv", 27, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("MengeneinheitVKEK", 28, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("VerpackungseinheitVKEK", 29, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("PreiseinheitVKEK", 30, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // The two conversion factors are decimal columns with the fifth argument false, as is
            // Mindestbestellmenge below.
            entityTableInfo.AddColumn("UmrechnungsfaktorVKEK", 31, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("UmrechnungsfaktorVPVKEK", 32, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("Mindestbestellmenge", 33, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("Wiederbeschaffungszeit", 34, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Vorgangsverhalten", 35, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Dispoverhalten", 36, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // The nine text columns from here to LangtextRTF come in threes (plain, HTML, RTF),
            // each a string with size 0 and the twelfth argument true. Across this file, every
            // string column of size 0 has the twelfth argument set, and no other column does.
            entityTableInfo.AddColumn("Rahmenvertragstext", 37, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("RahmenvertragstextHTML", 38, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("RahmenvertragstextRTF", 39, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("Dimensionstext", 40, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("DimensionstextHTML", 41, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("DimensionstextRTF", 42, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("Langtext", 43, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("LangtextHTML", 44, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("LangtextRTF", 45, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Werkschluessel and Abladestelle are short strings of size 3 and 5, both with the
            // fifth argument true.
            entityTableInfo.AddColumn("Werkschluessel", 46, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Abladestelle", 47, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("VorschauzeitWochen", 48, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("ProtokollschwelleProzent", 49, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("NullstellungDatum", 50, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            entityTableInfo.AddColumn("Vortragsmenge", 51, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("DFUErstellung", 52, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Anlieferintervall", 53, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Abruftag", 54, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("StapelId", 55, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Fertigungsfreigabe", 56, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Materialfreigabe", 57, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Verwendungsschluessel has size 1 and passes false as its fifth argument.
            // Kontierungssschluessel on the next line is spelled with three s, and that exact
            // spelling is the name registered.
            entityTableInfo.AddColumn("Verwendungsschluessel", 58, false, 1, false, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Kontierungssschluessel", 59, false, 7, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("BelIdLetzterEingang", 60, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // LetzterEingangErfassung is a DateTime with the fifth argument true, while the int
            // and decimal columns on either side pass false.
            entityTableInfo.AddColumn("LetzterEingangErfassung", 61, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            entityTableInfo.AddColumn("MengeLetzterEingang", 62, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("ZeichenKunde", 63, false, 4, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Eingangsfortschrittszahl", 64, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("BelIdAbrufAlt", 65, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Timestamp is the last column at position 66 and sets only the third and eighth
            // arguments. The same pattern closes every table in this file.
            entityTableInfo.AddColumn("Timestamp", 66, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKRahmenvertragPositionen with 16 columns at positions 0 through 15. RavPosId
        /// follows the same argument pattern as Id in GetInfoRahmenvertrag, with the sixth and
        /// ninth arguments true.
        /// </summary>
        public static ITableInfo GetInfoRahmenvertragPositionen()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKRahmenvertragPositionen", true, true);
            entityTableInfo.AddColumn("RavPosId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // RahmenId is an int with the same argument pattern as the other plain int columns;
            // nothing in its flags sets it apart. It has the same CLR type as the Id column of
            // KHKRahmenvertrag.
            entityTableInfo.AddColumn("RahmenId", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // PosType is a short with the fifth argument false, so it sits with AnlageArtId and
            // Terminart rather than with the date and quantity columns that pass true.
            entityTableInfo.AddColumn("PosType", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Datum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            entityTableInfo.AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("GGGeplant", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("IstErledigt", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Abrufnummer", 8, false, 9, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Norm", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Kennzeichen", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("AnlageArtId", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Terminart", 12, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // DatumVDA4905 and DatumVDA4905Text are strings of size 10 and 20, not DateTime like
            // Datum above.
            entityTableInfo.AddColumn("DatumVDA4905", 13, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("DatumVDA4905Text", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKRahmenvertragPosVorgaenge with five columns. Three of them set the sixth
        /// argument: RavPosId, VorPosId and Mandant. Unlike in KHKRahmenvertragPositionen, RavPosId
        /// here leaves the ninth argument false. Mandant sits at position 3 instead of 1.
        /// </summary>
        public static ITableInfo GetInfoRahmenvertragPosVorgaenge()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKRahmenvertragPosVorgaenge", true, true);
            entityTableInfo.AddColumn("RavPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("VorPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Typ has size 2 like Typ in KHKRahmenvertrag, but passes false as the fifth argument
            // where that one passes true.
            entityTableInfo.AddColumn("Typ", 2, false, 2, false, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            entityTableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKReports with eight columns, four of which set the sixth argument: Report,
        /// Field, Applikation and Mandant. No column here sets the ninth argument.
        /// </summary>
        public static ITableInfo GetInfoReports()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKReports", true, true);
            entityTableInfo.AddColumn("Report", 0, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Field", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Applikation", 2, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Width is the only numeric column besides Mandant. It is a decimal with the fifth
            // argument true, like the two descriptive strings after it.
            entityTableInfo.AddColumn("Width", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            entityTableInfo.AddColumn("ReportBezeichnung", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("FieldBezeichnung", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKRessourcen with eight columns, where Nummer (a string of size 20) and
        /// Mandant are the two columns with the sixth argument set.
        /// </summary>
        public static ITableInfo GetInfoRessourcen()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKRessourcen", true, true);
            entityTableInfo.AddColumn("Nummer", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Matchcode passes false as the fifth argument here, while Matchcode in
            // KHKRahmenvertrag passes true.
            entityTableInfo.AddColumn("Matchcode", 2, false, 50, false, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Gruppe", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Verrechnungssatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Memo is a size-0 string with the twelfth argument true, matching the text columns of
            // KHKRahmenvertrag.
            entityTableInfo.AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("Aktiv", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKSachkonten with 25 columns at positions 0 through 24. SaKto is a string of
        /// size 20 with the sixth argument set, the same name, size and flags as SaKto in
        /// GetInfoSachkontenJournale.
        /// </summary>
        public static ITableInfo GetInfoSachkonten()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKSachkonten", true, true);
            entityTableInfo.AddColumn("SaKto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            entityTableInfo.AddColumn("Bezeichnung", 2, false, 90, false, false, false, false, false, false, false, false, typeof(string));
            // Kontenart has size 2 and the fifth argument false, the same size as Kontengruppe and
            // Kontenart in KHKSachkontenarten.
            entityTableInfo.AddColumn("Kontenart", 3, false, 2, false, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Steuerklasse", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Steuercode", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("WKz", 6, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            // Bebuchbarkeit is an int, while the flag-like columns around it are short.
            entityTableInfo.AddColumn("Bebuchbarkeit", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Teilnahme", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Kostenplanung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Budgetplanung", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Kostenstelle, Kostentraeger and Verdichtungskostenart share size 20, the same size
            // as SaKto.
            entityTableInfo.AddColumn("Kostenstelle", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Kostentraeger", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Reagibilitaetsgrad", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Verdichtungskostenart", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Konsolidierung", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Memo", 16, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            entityTableInfo.AddColumn("Akz", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // DatevKto is a string of size 8 and UVaKennziffer one of size 4, both with the fifth
            // argument true.
            entityTableInfo.AddColumn("DatevKto", 18, false, 8, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("DatevAutomatik", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("UVaKennziffer", 20, false, 4, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Favorit", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Aktiv", 22, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Gruppe", 23, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Timestamp", 24, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKSachkontenarten with twelve columns. It is the only table here without a
        /// Mandant column, so no column sets the tenth argument, and Kontengruppe (a string of size
        /// 2) is its only column with the sixth argument set.
        /// </summary>
        public static ITableInfo GetInfoSachkontenarten()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKSachkontenarten", true, true);
            entityTableInfo.AddColumn("Kontengruppe", 0, false, 2, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Kontenart", 2, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Hauptgruppe", 3, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Kostenrechnung", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Kostenplanung", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Saldovortrag, Saldenliste and Ordnung pass true as the fifth argument, while
            // Kostenrechnung, Kostenplanung and Vorzeichentausch pass false.
            entityTableInfo.AddColumn("Saldovortrag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Saldenliste", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Ordnung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            entityTableInfo.AddColumn("Vorzeichentausch", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Attribut is an int, unlike the short columns before it.
            entityTableInfo.AddColumn("Attribut", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            entityTableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }

        /// <summary>
        /// Describes KHKSachkontenJournale with four columns. Every column except Timestamp sets
        /// the sixth argument: SaKto, Mandant and the short Journal column.
        /// </summary>
        public static ITableInfo GetInfoSachkontenJournale()
        {
            ITableInfo entityTableInfo = new TableInfo("KHKSachkontenJournale", true, true);
            // SaKto repeats the size 20 and flags of SaKto in KHKSachkonten.
            entityTableInfo.AddColumn("SaKto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            entityTableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            entityTableInfo.AddColumn("Journal", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Timestamp at position 3 keeps the same third and eighth argument pattern as the
            // closing column of every other table.
            entityTableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return entityTableInfo;
        }
    }
}

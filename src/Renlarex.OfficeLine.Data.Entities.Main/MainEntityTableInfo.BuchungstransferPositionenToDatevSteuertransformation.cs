/*
 * Describes the column layout of nine ELBELOR tables, one static method per table, and each method
 * builds a new TableInfo, adds its columns in rising ordinal order and returns it. The methods
 * share no state, call nothing else in the class and can be called in any order. In every table
 * the columns with the sixth argument true come first, each Mandant column is a short with the
 * tenth argument set, and a byte[] Timestamp with the third and eighth arguments set comes last.
 * Several tables are tied by columns that share name and type, such as Stapel between the two
 * transfer tables and the short tax codes across the three tax tables.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
  {

        /// <summary>
        /// Builds the 75-column layout for the transfer line table, ordinals 0 to 74, creating a
        /// new TableInfo on every call rather than returning a shared one.
        /// </summary>
        public static ITableInfo GetInfoBuchungstransferPositionen()
        {
            // The two flags after the table name are true for every table in this file, so only
            // the name tells the tables apart here.
            ITableInfo info = new TableInfo("ELBELORBuchungstransferPositionen", true, true);
            // ID, Stapel and Mandant are the leading columns with the sixth argument true and the
            // fifth false. ID is the only non-Timestamp column in the file with the third argument
            // true, and the only column with the eleventh set.
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            // Stapel is also a key column of ELBELORBuchungstransferStapel. Its type here must
            // stay int to match that table.
            info.AddColumn("Stapel", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant is a short in every table that has it, always with the tenth argument true,
            // and no other column in the file sets that argument.
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Periode is an int here and in the Stapel, CheflisteVorlagen and CloudStorageFiles
            // tables, so periods can move between them without conversion.
            info.AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Buchungsdatum also appears in ELBELORBuchungstransferStapel with the same DateTime
            // type and the fifth argument true in both.
            info.AddColumn("Buchungsdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // The three Kto columns and the three GegenKto columns after them form matching
            // groups: a string with the value 20, then two shorts. A change to one group's types
            // or sizes leaves it out of step with the other.
            info.AddColumn("Kto", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KtoTyp", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("KtoSammelkto", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("GegenKto", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("GegenKtoTyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("GegenKtoSammelkto", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Anlagenbuchung is a short like the type and Sammelkto columns before it, not a bool.
            info.AddColumn("Anlagenbuchung", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Belegdatum", 12, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Belegnummer gets 30 and Buchungstext 255 in the fourth slot, while non-string
            // columns always get 0 there.
            info.AddColumn("Belegnummer", 13, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Buchungstext", 14, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Buchungsmemo is a string with 0 in the fourth slot. In this file every string with 0
            // there also has the twelfth argument true, and the reverse holds. For example,
            // Buchungstext passes 255 and false, while Buchungsmemo passes 0 and true.
            info.AddColumn("Buchungsmemo", 15, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Sollumsatz and Habenumsatz form a decimal pair. Eigenwaehrungsbetrag is a decimal
            // too, next to the three-character Buchungswaehrung string.
            info.AddColumn("Sollumsatz", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Habenumsatz", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Buchungswaehrung", 18, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Eigenwaehrungsbetrag", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Steuerart is a 2-character string, while Steuercode is a short. The short type
            // matches Steuercode in ELBELORDatevSteuertransformation.
            info.AddColumn("Steuerart", 20, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Steuercode", 21, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Steuerberechnung is a short, while Steuersatz and Steuerbetrag after it are
            // decimals.
            info.AddColumn("Steuerberechnung", 22, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Steuersatz", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Steuerbetrag", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Buchungsschluessel and Adresse are plain ints with the fifth argument true, outside
            // the leading key group.
            info.AddColumn("Buchungsschluessel", 25, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Adresse", 26, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // KstStelle and KstTraeger each have a GegenKto counterpart right after them, and all
            // four are strings with the value 20, mirroring Kto and GegenKto.
            info.AddColumn("KstStelle", 27, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstStelleGegenKto", 28, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraeger", 29, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KstTraegerGegenKto", 30, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // The Op columns run without a break from OpNr at ordinal 31 to OpZessionar at ordinal
            // 61.
            info.AddColumn("OpNr", 31, false, 30, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpDatum", 32, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("OpFaelligkeit", 33, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Skonto data comes in numbered pairs: OpSkontoFaelligkeit1 and 2, OpSkontobedingung1
            // and 2, and OpSkontoprozent1 and 2. Each pair shares its type and value.
            info.AddColumn("OpSkontoFaelligkeit1", 34, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("OpSkontoFaelligkeit2", 35, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("OpZahlungskond", 36, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpInkassoart", 37, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpNettobedingung", 38, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpSkontobedingung1", 39, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpSkontobedingung2", 40, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpSkontoprozent1", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("OpSkontoprozent2", 42, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // The five OpKK columns from ordinal 43 to 47 form one group. Four are strings, and
            // OpKKGueltigkeit is a short, not a DateTime.
            info.AddColumn("OpKKGesellschaft", 43, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpKKNummer", 44, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpKKGueltigkeit", 45, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("OpKKInhaber", 46, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpKKGenehmigung", 47, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpMahnstufe", 48, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("OpVertreter", 49, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("OpBetrag", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("OpSkonto", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("OpProvision", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("OpAuszifferung", 53, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // OpMemo follows the same pattern as Buchungsmemo, with 0 in the fourth slot and the
            // twelfth argument true.
            info.AddColumn("OpMemo", 54, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("OpReferenz", 55, false, 27, true, false, false, false, false, false, false, false, typeof(string));
            // OpSteuercode is a short, the same type as Steuercode at ordinal 21 and as the
            // Steuercode key of ELBELORDatevSteuertransformation.
            info.AddColumn("OpSteuercode", 56, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // OpAnzahlung is the only Op column with the fifth argument false.
            info.AddColumn("OpAnzahlung", 57, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("OpAufteilung", 58, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("OpZession", 59, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("OpZessionDatum", 60, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("OpZessionar", 61, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Akz and AkzGegenKto are both strings with the value 50, repeating the Kto and
            // GegenKto pairing.
            info.AddColumn("Akz", 62, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AkzGegenKto", 63, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Tan is an int here and in ELBELORCloudStorageFiles.
            info.AddColumn("Tan", 64, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Journal is set up differently here than in ELBELORBuchungstransferStapel, where its
            // fifth argument is true. The two definitions must not be assumed to match when
            // copying between the tables.
            info.AddColumn("Journal", 65, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MandatsNummer", 66, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mark", 67, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // StatusText takes 255 with the twelfth argument false, while its partner
            // StatusTextInfo uses the memo pattern of 0 and true.
            info.AddColumn("StatusText", 68, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("StatusTextInfo", 69, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Status", 70, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // ImportDateiZeile is an int, and the matching ImportDateiName sits in the Stapel
            // table instead.
            info.AddColumn("ImportDateiZeile", 71, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // EUUStID takes 15 and Steuernummer 20 in the fourth slot.
            info.AddColumn("EUUStID", 72, false, 15, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Steuernummer", 73, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp closes the table at ordinal 74 as a byte[] with the third and eighth
            // arguments true, the same shape that ends every table here.
            info.AddColumn("Timestamp", 74, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            // The ordinals run from 0 to 74 with no gaps, so a column inserted before Timestamp
            // means shifting every later ordinal by one.
            return info;
        }

        /// <summary>
        /// Builds the 12-column header table for transfer batches. Its lines in
        /// ELBELORBuchungstransferPositionen refer to it through Stapel and Mandant.
        /// </summary>
        public static ITableInfo GetInfoBuchungstransferStapel()
        {
            ITableInfo info = new TableInfo("ELBELORBuchungstransferStapel", true, true);
            // Stapel has the ninth argument true. Only ChefInfo's ID shares that pattern in this
            // file.
            info.AddColumn("Stapel", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Periode", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Benutzer takes 128 here, the same as the Benutzer key column of ELBELORChefInfo.
            info.AddColumn("Benutzer", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Journal", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Buchungsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Validiert is a short with the fifth argument false, like OpAnzahlung in the line
            // table.
            info.AddColumn("Validiert", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Sitzungstyp", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Datum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("ImportDateiName", 10, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            // Timestamp sits at ordinal 11, right after ImportDateiName, keeping the ordinals
            // contiguous.
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the six-column layout whose leading group is Artikel, Charge and Mandant.
        /// </summary>
        public static ITableInfo GetInfoChargen()
        {
            ITableInfo info = new TableInfo("ELBELORChargen", true, true);
            // Artikel allows 31 characters, the same length as Konto in ELBELORCheflisteVorlagen.
            info.AddColumn("Artikel", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            // Charge takes 50 and sits second in the leading group, so an article can carry
            // several Charge values.
            info.AddColumn("Charge", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Langtext follows the memo pattern of 0 in the fourth slot and the twelfth argument
            // true.
            info.AddColumn("Langtext", 3, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Verfallsdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the eight-column layout whose leading group is Benutzer, ID, Hierarchie and
        /// Mandant.
        /// </summary>
        public static ITableInfo GetInfoChefInfo()
        {
            ITableInfo info = new TableInfo("ELBELORChefInfo", true, true);
            info.AddColumn("Benutzer", 0, false, 128, false, true, false, false, false, false, false, false, typeof(string));
            // ID is not first here, because Benutzer holds ordinal 0. ID has the ninth argument
            // true, like Stapel in the batch table.
            info.AddColumn("ID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Hierarchie", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Text and Auswahl both use the memo pattern, so neither carries a value in the fourth
            // slot.
            info.AddColumn("Text", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Auswahl", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Klasse is the only string here with a nonzero value, 20.
            info.AddColumn("Klasse", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the 17-column layout whose leading group is Vorlagenname, Mandant, Reihenfolge
        /// and Typ.
        /// </summary>
        public static ITableInfo GetInfoCheflisteVorlagen()
        {
            ITableInfo info = new TableInfo("ELBELORCheflisteVorlagen", true, true);
            // Vorlagenname takes 255, the largest value among the leading columns in this file
            // except CloudStorageFile.
            info.AddColumn("Vorlagenname", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Reihenfolge", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Typ", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Wert is a decimal here but a string in ELBELORDatevkonfiguration, so the two Wert
            // columns are not interchangeable.
            info.AddColumn("Wert", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SpeicherDatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Periode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Konto", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            // Matchcode takes 50, the same as Kontomatchcode in ELBELORCloudStorageFiles.
            info.AddColumn("Matchcode", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // AuspraegungText takes 130, a value used by no other column in the file.
            info.AddColumn("AuspraegungText", 9, false, 130, true, false, false, false, false, false, false, false, typeof(string));
            // Umsatz through AnteilRoherloes, ordinals 10 to 15, are six decimal columns in a row.
            info.AddColumn("Umsatz", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Roherloes", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("FaelligerOp", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("OpSaldo", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AnteilUmsatz", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AnteilRoherloes", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the 20-column layout whose leading group is CloudStorageFile and Mandant.
        /// </summary>
        public static ITableInfo GetInfoCloudStorageFiles()
        {
            ITableInfo info = new TableInfo("ELBELORCloudStorageFiles", true, true);
            // CloudStorageFile takes 1000, the largest fourth-slot value in the file.
            info.AddColumn("CloudStorageFile", 0, false, 1000, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("ApplikationID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Tan", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelId", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Belegtyp", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Belegnummer takes 20 here against 30 in ELBELORBuchungstransferPositionen, so the
            // two values differ.
            info.AddColumn("Belegnummer", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VorId", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Datum", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Periode", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Jahr is a short while Periode just before it is an int.
            info.AddColumn("Jahr", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Kundennummer and Lieferantennummer are both strings with the value 20.
            info.AddColumn("Kundennummer", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lieferantennummer", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kontomatchcode", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Druckdatum and Neuanlage have the fifth argument false, while LetzteAenderung after
            // them has it true.
            info.AddColumn("Druckdatum", 14, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Neuanlage", 15, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("LetzteAenderung", 16, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Version", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Elementname", 18, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the five-column layout with Id and Mandant leading, followed by string pairs of
        /// Eigenschaft and Wert.
        /// </summary>
        public static ITableInfo GetInfoDatevkonfiguration()
        {
            ITableInfo info = new TableInfo("ELBELORDatevkonfiguration", true, true);
            // Id is spelled with a lower-case d here, while ELBELORBuchungstransferPositionen and
            // ELBELORChefInfo use ID, so the name strings differ.
            info.AddColumn("Id", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // Eigenschaft takes 40 and Wert 255.
            info.AddColumn("Eigenschaft", 2, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Wert", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the four-column layout keyed by DatevSteuerschluessel alone, with no Mandant
        /// column.
        /// </summary>
        public static ITableInfo GetInfoDatevsteuerschluessel()
        {
            ITableInfo info = new TableInfo("ELBELORDatevsteuerschluessel", true, true);
            // The key is a short. The short columns of ELBELORDatevSteuertransformation must stay
            // the same type to hold these keys.
            info.AddColumn("DatevSteuerschluessel", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Bezeichnung takes 60 here against 50 in ELBELORBuchungstransferStapel.
            info.AddColumn("Bezeichnung", 1, false, 60, true, false, false, false, false, false, false, false, typeof(string));
            // EUInformation is a short with the fifth argument true.
            info.AddColumn("EUInformation", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }

        /// <summary>
        /// Builds the five-column layout keyed by Steuercode alone, with no Mandant column. Each
        /// row maps one Steuercode to three short values.
        /// </summary>
        public static ITableInfo GetInfoDatevSteuertransformation()
        {
            ITableInfo info = new TableInfo("ELBELORDatevSteuertransformation", true, true);
            info.AddColumn("Steuercode", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // DatevSteuerschluesselVSt and DatevSteuerschluesselUSt are shorts, the same type as
            // the DatevSteuerschluessel key of ELBELORDatevsteuerschluessel.
            info.AddColumn("DatevSteuerschluesselVSt", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("DatevSteuerschluesselUSt", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // DatevSachverhaltLL is a short too, so every column here except Timestamp is a short.
            info.AddColumn("DatevSachverhaltLL", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Timestamp at ordinal 4 ends the table in the same shape as in every other table.
            info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info;
        }
  }
}

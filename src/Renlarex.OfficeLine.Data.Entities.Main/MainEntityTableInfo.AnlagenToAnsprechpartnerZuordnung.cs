/*
 * Static factory methods describing the schema of seven tables whose names begin with KHK. Each
 * method creates a fresh TableInfo from the table name, makes one AddColumn call per column in
 * ascending ordinal order starting at 0, and returns the result as ITableInfo, so each call gives
 * the caller its own object. The methods share no state, and none depends on another, so they can
 * be called in any order. Each column call passes, in fixed positions, the name, the ordinal, a
 * flag, a length, eight more flags and the CLR type, so a value's meaning comes only from its
 * slot.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Diese Klasse wird fuer datenbankbezogene Operationen verwendet und enthaelt die 
    /// Metainformation einer Tabelle.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider
    {
        /// <summary>
        /// Describes KHKAnlagen with 39 columns, ordinals 0 through 38. The columns passing true as
        /// the sixth argument are Anlage and Mandant, and they come first, as such columns do in
        /// every method of this class.
        /// </summary>
        public static ITableInfo GetInfoAnlagen()
        {
            // The two true arguments to the TableInfo constructor are identical in all seven
            // methods here.
            var result = new TableInfo("KHKAnlagen", true, true);

            // Ordinals are written out by hand rather than taken from call order. Inserting a
            // column between existing ones therefore means renumbering every later call to keep
            // the unbroken 0..n-1 sequence each method follows.
            result.AddColumn("Anlage", 0, false, 20, false, true, false, false, false, false, false, false, typeof (string));
            // The tenth argument is true only on Mandant columns, and six of the seven tables here
            // carry exactly one Mandant column, always typed short.
            result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            result.AddColumn("Bezeichnung", 2, false, 50, false, false, false, false, false, false, false, false, typeof (string));
            // The fourth argument is nonzero only for string columns and is 0 for every numeric,
            // DateTime and byte[] column, so a value such as 10 for Anlagegruppe applies to text.
            result.AddColumn("Anlagegruppe", 3, false, 10, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Anlageart", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Sammelkto", 5, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Sammelkto1", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Journal", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Standort", 8, false, 10, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Lieferant", 9, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Bestellnummer", 10, false, 31, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Seriennummer", 11, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Baujahr", 12, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Garantiezeit", 13, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Versicherung", 14, false, 10, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Gefahrenklasse", 15, false, 10, true, false, false, false, false, false, false, false, typeof (string));
            // Zugangsdatum and Abgangsdatum are the only DateTime columns of this table, and both
            // pass true as the fifth argument.
            result.AddColumn("Zugangsdatum", 16, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            result.AddColumn("Abgangsdatum", 17, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            result.AddColumn("Einheitswert", 18, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Erinnerungswert", 19, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Erinnerungswert1", 20, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Wiederbeschaffungswert", 21, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("IndexWiederbeschaffung", 22, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Versicherungswert", 23, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("IndexVersicherung", 24, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            // Vereinfachung, Vereinfachung1, NegativerRestwert, IFBDotieren and Aktiv pass false
            // as the fifth argument, like Bezeichnung, unlike most of the other columns after the
            // first two.
            result.AddColumn("Vereinfachung", 25, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Vereinfachung1", 26, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Bemessung", 27, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("BemessungPreisindex", 28, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("NegativerRestwert", 29, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("KalkAfAHistorisch", 30, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("AfAAusRechtsnachfolge", 31, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("IFBProzent", 32, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("IFBBetrag", 33, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("IFBFrist", 34, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("IFBDotieren", 35, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            // Memo is a string with length 0 and true as the twelfth argument. Only the two Memo
            // columns in this class use that combination, while every other string column passes a
            // nonzero length.
            result.AddColumn("Memo", 36, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            result.AddColumn("Aktiv", 37, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            // Timestamp closes every table here at the highest ordinal, typed byte[], with the
            // third and eighth arguments true. The eighth argument is true on no other column in
            // this class.
            result.AddColumn("Timestamp", 38, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

        /// <summary>
        /// KHKAnlagenAfADaten has 14 columns, ordinals 0 to 13. Its first five, Anlage through
        /// Mandant, pass true as the sixth argument, the largest such group in this class.
        /// </summary>
        public static ITableInfo GetInfoAnlagenAfADaten()
        {
            var result = new TableInfo("KHKAnlagenAfADaten", true, true);

            // Anlage appears with identical arguments at ordinal 0 in KHKAnlagen,
            // KHKAnlagenAfADaten, KHKAnlagenKostenstellen and KHKAnlagenTermine: a string of
            // length 20 with the sixth argument true.
            result.AddColumn("Anlage", 0, false, 20, false, true, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Jahr", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Kreis", 2, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Art", 3, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            // Mandant sits at ordinal 4 here rather than at 1 or 2 as elsewhere, so code that
            // reaches columns by position cannot assume a fixed slot for it across tables.
            result.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            result.AddColumn("AfAMethode", 5, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Nutzungsdauer", 6, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Prozentsatz", 7, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Schichtfaktor", 8, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("SAfAMethode", 9, false, 25, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Jahresleistung", 10, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Einheit", 11, false, 10, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Menge", 12, false, 0, true, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

        /// <summary>
        /// KHKAnlagenKostenstellen has 6 columns. Anlage, Periode and Mandant lead with the
        /// sixth-argument flag, and the two remaining strings, Kostenstelle and Kostentraeger, both
        /// have length 20 before the closing Timestamp.
        /// </summary>
        public static ITableInfo GetInfoAnlagenKostenstellen()
        {
            var result = new TableInfo("KHKAnlagenKostenstellen", true, true);

            result.AddColumn("Anlage", 0, false, 20, false, true, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            result.AddColumn("Kostenstelle", 3, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Kostentraeger", 4, false, 20, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

        /// <summary>
        /// KHKAnlagenPreisindex is the only table here without a Mandant column. Its one column
        /// with the sixth argument true is Jahr, followed by five decimal columns, Index1 to
        /// Index5.
        /// </summary>
        public static ITableInfo GetInfoAnlagenPreisindex()
        {
            var result = new TableInfo("KHKAnlagenPreisindex", true, true);

            result.AddColumn("Jahr", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Index1", 1, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Index2", 2, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Index3", 3, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Index4", 4, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Index5", 5, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
            result.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

        /// <summary>
        /// KHKAnlagenTermine has 9 columns, ordinals 0 to 8.
        /// </summary>
        public static ITableInfo GetInfoAnlagenTermine()
        {
            var result = new TableInfo("KHKAnlagenTermine", true, true);

            result.AddColumn("Anlage", 0, false, 20, false, true, false, false, false, false, false, false, typeof (string));
            // Apart from the Timestamp columns, ID is the only column with the third argument
            // true, and it is the only column in this class with the eleventh argument true. It
            // also belongs to the leading group flagged in the sixth argument, between Anlage and
            // Mandant.
            result.AddColumn("ID", 1, true, 0, false, true, false, false, false, false, true, false, typeof (int));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            result.AddColumn("Wiedervorlage", 3, false, 10, false, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Intervall", 4, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            result.AddColumn("Anzahl", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            // Datum passes false as the fifth argument, while tmpDatum, also DateTime, passes
            // true; apart from name and ordinal, that is the only difference between the two
            // calls.
            result.AddColumn("Datum", 6, false, 0, false, false, false, false, false, false, false, false, typeof (DateTime));
            result.AddColumn("tmpDatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

        /// <summary>
        /// KHKAnsprechpartner has 23 columns, ordinals 0 to 22, making it the widest table here
        /// after KHKAnlagen.
        /// </summary>
        public static ITableInfo GetInfoAnsprechpartner()
        {
            var result = new TableInfo("KHKAnsprechpartner", true, true);

            // Nummer is the only column in this class with the ninth argument true.
            result.AddColumn("Nummer", 0, false, 0, false, true, false, false, true, false, false, false, typeof (int));
            result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            // Adresse is an int without the sixth-argument flag here. In
            // KHKAnsprechpartnerZuordnung, the int column of the same name leads the flagged
            // group.
            result.AddColumn("Adresse", 2, false, 0, false, false, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Ansprechpartner", 3, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Gruppe", 4, false, 10, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Titel", 5, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Vorname", 6, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Nachname", 7, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Position", 8, false, 64, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Abteilung", 9, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Anrede", 10, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Briefanrede", 11, false, 64, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("ZuHaendenText", 12, false, 50, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Telefon", 13, false, 32, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Telefax", 14, false, 32, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Mobilfunk", 15, false, 32, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("TelefonPrivat", 16, false, 32, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Autotelefon", 17, false, 32, true, false, false, false, false, false, false, false, typeof (string));
            // EMail and Transferadresse use length 255, the largest length passed anywhere in this
            // class, while the five phone columns share 32.
            result.AddColumn("EMail", 18, false, 255, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Geburtsdatum", 19, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
            result.AddColumn("Memo", 20, false, 0, true, false, false, false, false, false, false, true, typeof (string));
            result.AddColumn("Transferadresse", 21, false, 255, true, false, false, false, false, false, false, false, typeof (string));
            result.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

        /// <summary>
        /// KHKAnsprechpartnerZuordnung has 6 columns. Adresse, Typ and Mandant lead with the
        /// sixth-argument flag, followed by Ansprechpartner, XMLTransfer and Timestamp.
        /// </summary>
        public static ITableInfo GetInfoAnsprechpartnerZuordnung()
        {
            var result = new TableInfo("KHKAnsprechpartnerZuordnung", true, true);

            result.AddColumn("Adresse", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
            // Ansprechpartner is an int here, while in KHKAnsprechpartner the column of that name
            // is a string of length 50, so a shared column name does not imply a shared type
            // across tables.
            result.AddColumn("Ansprechpartner", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
            // XMLTransfer, a short, passes false as the fifth argument, as the three leading
            // columns of this table do.
            result.AddColumn("XMLTransfer", 4, false, 0, false, false, false, false, false, false, false, false, typeof (short));
            // Timestamp at ordinal 5 has the same arguments as the closing Timestamp of every
            // other table here.
            result.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));

            return result;    
        }

	}
}

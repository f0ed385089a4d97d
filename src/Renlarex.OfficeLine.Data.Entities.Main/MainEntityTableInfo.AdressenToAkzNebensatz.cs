/*
 * Describes database tables as ITableInfo objects and resolves them either by entity type or by
 * name. Each static GetInfo method creates a new TableInfo for one table and adds its columns with
 * AddColumn calls, each carrying an explicit position index that starts at zero. It then returns
 * the object. Both GetTableInfo overloads index _entityInfoMapping with a string and invoke the
 * entry they find; the Type overload first builds that string from the entity type. The GetInfo
 * methods read and write only locals, so they can be called in any order, and each call returns a
 * fresh object.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Table informations of the main entities.
    /// </summary>
    public partial class MainEntityTableInfo: IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Reads _instance on every access. The property creates nothing itself, so all callers
        /// share whatever object that field holds.
        /// </summary>
        public static MainEntityTableInfo Instance => _instance;

        /// <summary>
        /// Resolves table info for an entity class by reducing it to a base entity type first.
        /// Derived entity types therefore find the same entry as their base.
        /// </summary>
        public ITableInfo GetTableInfo(Type entityType)
        {
            // The key is Type.Name, the short name without namespace, so two base types with equal
            // names in different namespaces would map to one key. The entry is invoked with no
            // arguments and its result is returned unchanged.
            return _entityInfoMapping[EntityHelpers.GetBaseEntityType(entityType).Name]();
        }

        /// <summary>
        /// Uses the given string as the key exactly as passed. It shares one key space with the
        /// Type overload, which keys by short type name.
        /// </summary>
        public ITableInfo GetTableInfo(string tableName)
        {
            // No null or unknown-key check happens here. Whatever the indexer of
            // _entityInfoMapping does with such a key is what the caller sees.
            return _entityInfoMapping[tableName]();
        }


        #region Table descriptions

        /// <summary>
        /// Table informations for table ELBELORAdressen.
        /// </summary>
        public static ITableInfo GetInfoAdressen()
        {
            // Built anew on every call, so a caller can change the returned object without
            // affecting later calls. The two true flags passed here are the same in every table of
            // this file.
            ITableInfo result = new TableInfo("ELBELORAdressen", true, true);

            // Column indices run 0 to 33 in the order added, with no gaps; when inserting a
            // column, keep that sequence by renumbering the columns after it. Adresse is the only
            // column in this file whose ninth argument is true, and it also has the sixth true.
            result.AddColumn("Adresse", 0, false, 0, false, true, false, false, true, false, false, false, typeof(System.Int32));
            // Every Mandant column in this file passes true as the tenth argument. In this table
            // it also has the sixth argument true, like Adresse.
            result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            result.AddColumn("Kategorie", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Matchcode", 3, false, 50, false, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Anrede", 4, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Name1", 5, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Name2", 6, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("LieferZusatz", 7, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("LieferStrasse", 8, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("LieferLand", 9, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("LieferPLZ", 10, false, 24, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("LieferOrt", 11, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("PostZusatz", 12, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("PostStrasse", 13, false, 64, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("PostLand", 14, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("PostPLZ", 15, false, 24, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("PostOrt", 16, false, 40, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Ansprache", 17, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Telefon", 18, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Telefax", 19, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Mobilfunk", 20, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("EMail", 21, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Homepage", 22, false, 130, true, false, false, false, false, false, false, false, typeof(System.String));
            // Memo is a String column whose fourth argument is 0 and whose twelfth argument is
            // true. All Memo columns in this file use this combination, unlike the other strings,
            // which carry a nonzero fourth argument.
            result.AddColumn("Memo", 23, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            result.AddColumn("Sprache", 24, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Erstkontakt", 25, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            result.AddColumn("Gruppe", 26, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            // A1Besteuerung and Aktiv are Int16 columns with the fifth argument false. Matchcode
            // is the only other non-Adresse, non-Mandant column here that also has it false.
            result.AddColumn("A1Besteuerung", 27, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Auswertungskennzeichen", 28, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Referenz", 29, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Aktiv", 30, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Abladestelle", 31, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Werkschluessel", 32, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            // Every table here ends with a Timestamp column typed Byte[]. It always has the third
            // and eighth arguments true and is always placed at the last index.
            result.AddColumn("Timestamp", 33, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAdressenBelegartenEMailZuordnung.
        /// </summary>
        public static ITableInfo GetInfoAdressenBelegartenEMailZuordnung()
        {
            // Unlike ELBELORAdressenBelegartenKommunikation, four columns here take true as the
            // sixth argument: Adresse, TypBelegart, Mandant and Ansprechpartner.
            ITableInfo result = new TableInfo("ELBELORAdressenBelegartenEMailZuordnung", true, true);

            result.AddColumn("Adresse", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("TypBelegart", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            result.AddColumn("Ansprechpartner", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            // EMailAn, EMailCc and EMailBcc are Int16 in this table but String in
            // ELBELORAdressenBelegartenKommunikation. Do not copy these column definitions between
            // the two tables without changing the type.
            result.AddColumn("EMailAn", 4, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("EMailCc", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("EMailBcc", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAdressenBelegartenKommunikation.
        /// </summary>
        public static ITableInfo GetInfoAdressenBelegartenKommunikation()
        {
            // Shares Adresse, TypBelegart and Mandant at indices 0 to 2 with the EMailZuordnung
            // table, but has no Ansprechpartner column.
            ITableInfo result = new TableInfo("ELBELORAdressenBelegartenKommunikation", true, true);

            result.AddColumn("Adresse", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("TypBelegart", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            result.AddColumn("EMailMode", 3, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            // These three String columns have a fourth argument of 255 and the fifth argument
            // true. The StandardEMail columns after them are Int16 with the fifth argument false.
            result.AddColumn("EMailAn", 4, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("EMailCc", 5, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("EMailBcc", 6, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("StandardEMailAn", 7, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("StandardEMailCc", 8, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("StandardEMailBcc", 9, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table KHKAdressenformate.
        /// </summary>
        public static ITableInfo GetInfoAdressenformate()
        {
            // This table name carries a different prefix from the ELBELOR tables. It is one of
            // three tables in this file without a Mandant column; the AfA tables are the other
            // two.
            ITableInfo result = new TableInfo("KHKAdressenformate", true, true);

            // Land is the only column here with the sixth argument true. Its fourth argument of 3
            // matches LieferLand and PostLand in the Adressen table.
            result.AddColumn("Land", 0, false, 3, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Format", 1, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Beschreibung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAdressenTelefon.
        /// </summary>
        public static ITableInfo GetInfoAdressenTelefon()
        {
            // Four columns take true as the sixth argument: Adresse, Ansprechpartner, Mandant and
            // Typ.
            ITableInfo result = new TableInfo("ELBELORAdressenTelefon", true, true);

            result.AddColumn("Adresse", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Ansprechpartner", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Typ is a String with a fourth argument of 1. Unlike the Telefon column after it, it
            // has the sixth argument true and the fifth false.
            result.AddColumn("Typ", 3, false, 1, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Telefon", 4, false, 32, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAdressenverweise.
        /// </summary>
        public static ITableInfo GetInfoAdressenverweise()
        {
            // This table has five columns with the sixth argument true, the most in this file.
            // Only Eigentuemer and Timestamp lack it.
            ITableInfo result = new TableInfo("ELBELORAdressenverweise", true, true);

            result.AddColumn("Adresse", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Kategorie", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
            // Verweis is a String with a fourth argument of 41. Funktion is a String with 10. Both
            // take the sixth argument true, so string columns are part of that group here.
            result.AddColumn("Verweis", 2, false, 41, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Funktion", 3, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            // Eigentuemer is the only non-Timestamp column in this table with the sixth argument
            // false.
            result.AddColumn("Eigentuemer", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAfAMethoden.
        /// </summary>
        public static ITableInfo GetInfoAfAMethoden()
        {
            // No Mandant column appears here. Tabelle at index 0 is the only column with the sixth
            // argument true.
            ITableInfo result = new TableInfo("ELBELORAfAMethoden", true, true);

            // Sortierung, Kurzbezeichnung and Bezeichnung have the fifth argument false. The later
            // date, count and percentage columns all have it true.
            result.AddColumn("Tabelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Sortierung", 1, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Tabellenart", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Kurzbezeichnung", 3, false, 20, false, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Bezeichnung", 4, false, 50, false, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("GueltigVon", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            result.AddColumn("GueltigBis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            result.AddColumn("Gesamtdauer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Gesamtprozentsatz", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("MinProzentsatz", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("MaxProzentsatz", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Memo", 11, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            result.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAfAMethodenSub.
        /// </summary>
        public static ITableInfo GetInfoAfAMethodenSub()
        {
            // Shares the Tabelle column with ELBELORAfAMethoden, adds an ID column, and holds ten
            // Decimal columns Prozentsatz0 to Prozentsatz9 at indices 4 to 13.
            ITableInfo result = new TableInfo("ELBELORAfAMethodenSub", true, true);

            result.AddColumn("Tabelle", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            // ID has the third argument true like Timestamp, but differs from it by the sixth and
            // eleventh arguments also being true. The only other column with this combination is
            // ID in ELBELORAkzNebensatz.
            result.AddColumn("ID", 1, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
            result.AddColumn("Jahr", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("AfAMethode", 3, false, 25, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Prozentsatz0", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz1", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz2", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz3", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz4", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz5", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz6", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz7", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz8", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Prozentsatz9", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAkzHauptsatz.
        /// </summary>
        public static ITableInfo GetInfoAkzHauptsatz()
        {
            // KtoKo, Akz, WKz and Mandant, at indices 0 to 3, all take the sixth argument true and
            // the fifth false.
            ITableInfo result = new TableInfo("ELBELORAkzHauptsatz", true, true);

            result.AddColumn("KtoKo", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Akz", 1, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("WKz", 2, false, 3, false, true, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
            result.AddColumn("SBetrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            // IstAusgebucht is Int16 with the fifth argument false. SBetrag before it is Decimal
            // with the fifth argument true.
            result.AddColumn("IstAusgebucht", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
            result.AddColumn("Memo", 6, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
            result.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }

        /// <summary>
        /// Table informations for table ELBELORAkzNebensatz.
        /// </summary>
        public static ITableInfo GetInfoAkzNebensatz()
        {
            // Holds the same KtoKo, Akz, WKz and Mandant columns as ELBELORAkzHauptsatz, but at
            // indices 1 to 4 after a leading ID column.
            ITableInfo result = new TableInfo("ELBELORAkzNebensatz", true, true);

            // ID is the only column here with the sixth argument true, together with the third and
            // eleventh. In ELBELORAkzHauptsatz, by contrast, the four shared columns carry the
            // sixth argument.
            result.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
            // KtoKo, Akz and WKz keep the same fourth arguments as in ELBELORAkzHauptsatz (20, 50
            // and 3), but here they take the sixth argument false and the fifth true.
            result.AddColumn("KtoKo", 1, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Akz", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("WKz", 3, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
            // Mandant still has the tenth argument true, like every Mandant column in this file.
            // Unlike the others, it has the fifth argument true and the sixth false.
            result.AddColumn("Mandant", 4, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
            result.AddColumn("Tan", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Periode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
            result.AddColumn("Betrag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
            result.AddColumn("Belegnummer", 8, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
            result.AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
            result.AddColumn("Buchungstext", 10, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
            // Timestamp closes the table at index 11, after Buchungstext, which is a String with a
            // fourth argument of 255.
            result.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));

            return result;
        }
        #endregion
    }
}

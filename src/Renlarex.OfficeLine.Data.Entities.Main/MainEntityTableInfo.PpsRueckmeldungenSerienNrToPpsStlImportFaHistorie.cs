/*
 * Defines, as static factory methods on MainEntityTableInfo, the layout of a group of KHK
 * production tables: each method builds a TableInfo from a table name and a sequence of AddColumn
 * calls, then returns it as ITableInfo. Every AddColumn call passes the column name, a zero-based
 * ordinal that counts up in call order, a boolean, an integer, eight more booleans and the
 * column's CLR type. The methods share no state and depend on no call order, and each call builds
 * a new TableInfo. Some argument positions recur in fixed patterns across all tables, as traced at
 * the lines below.
 */
using System;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
    {
        /// <summary>
        /// Builds the layout of KHKPpsRueckmeldungenSerienNr with ordinals 0 to 9. The first six
        /// columns, RueckmeldungID through SplitIndex, form the group that has the sixth argument
        /// set to true.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungenSerienNr()
        { 
            // Every method in this file calls this constructor with its table name and the same
            // two true flags, so tables differ only in the columns added after it.
            TableInfo info = new TableInfo("KHKPpsRueckmeldungenSerienNr", true, true);
            // Arguments by position: 1 name, 2 ordinal, 3 boolean, 4 integer, 5 to 12 booleans, 13
            // type. Here the sixth argument is true, which marks RueckmeldungID as part of the
            // leading group.
            info.AddColumn("RueckmeldungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BatchID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // The fourth argument is nonzero only on string columns in this file, for example 50
            // here and 31 for Projekt. Not every string has a nonzero value, though: the Memo
            // columns pass 0.
            info.AddColumn("Seriennummer", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            // The tenth argument is true on every Mandant column and on no other column in this
            // file, so the Mandant column of each table can be found from this position alone.
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("PlatzID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SplitIndex", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // BelIDFa and Projekt set the fifth argument to true, while KZBestandBuchen leaves it
            // false. No column in this file has both the fifth and the sixth argument set.
            info.AddColumn("BelIDFa", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Projekt", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("KZBestandBuchen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Each method ends with a byte[] Timestamp column that sets the third and eighth
            // arguments and nothing else, so its ordinal is always the table's highest.
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsRueckmeldungenSplit with ordinals 0 to 10. Its leading group
        /// has five columns, RueckmeldungsID through Mandant, and the six columns after it all set
        /// the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsRueckmeldungenSplit()
        { 
            TableInfo info = new TableInfo("KHKPpsRueckmeldungenSplit", true, true);
            info.AddColumn("RueckmeldungsID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BatchID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SplitIndex", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Artikelnummer", 3, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // AuspraegungID, the two decimal columns and the two Lager IDs all pass true in the
            // fifth position and false in the sixth.
            info.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Menge", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Einzelpreis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("LagerJobID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("LagerBuchID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsSchichtkalender. Its leading group is just PlanId, a string
        /// of width 31, and Mandant. This PlanId is a string, unlike the int PlanId of the Stl
        /// import tables further down.
        /// </summary>
        public static ITableInfo GetInfoPpsSchichtkalender()
        { 
            TableInfo info = new TableInfo("KHKPpsSchichtkalender", true, true);
            info.AddColumn("PlanId", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Matchcode", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung1", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Betriebskalender", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IstBetriebskalender", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Kalendertyp is a string column with 2 in the fourth position and false in the fifth,
            // the same pattern as IstBetriebskalender just above it.
            info.AddColumn("Kalendertyp", 7, false, 2, false, false, false, false, false, false, false, false, typeof(string));
            // Memo columns are the only ones with the twelfth argument true. They are strings that
            // pass 0 in the fourth position, as in the other Memo columns below.
            info.AddColumn("Memo", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsSchichtmodelle, whose leading group is Schichtmodellnummer, a
        /// string of width 20, and Mandant.
        /// </summary>
        public static ITableInfo GetInfoPpsSchichtmodelle()
        { 
            TableInfo info = new TableInfo("KHKPpsSchichtmodelle", true, true);
            info.AddColumn("Schichtmodellnummer", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Leistungsgrad is the only decimal column of this table and sets the fifth argument.
            info.AddColumn("Leistungsgrad", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Memo", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsSchichtmodelleIntervalle. Its leading group has four columns:
        /// the model number, both interval bounds and Mandant. Only Memo and Timestamp fall outside
        /// it.
        /// </summary>
        public static ITableInfo GetInfoPpsSchichtmodelleIntervalle()
        { 
            TableInfo info = new TableInfo("KHKPpsSchichtmodelleIntervalle", true, true);
            info.AddColumn("Schichtmodellnummer", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // Intervallbeginn and Intervallende are typed as string with 8 in the fourth position,
            // not as DateTime, so code that reads them gets text.
            info.AddColumn("Intervallbeginn", 1, false, 8, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Intervallende", 2, false, 8, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Memo", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsSchichtplan. The DateTime PlanTag belongs to the leading
        /// group together with PlanId and Mandant.
        /// </summary>
        public static ITableInfo GetInfoPpsSchichtplan()
        { 
            TableInfo info = new TableInfo("KHKPpsSchichtplan", true, true);
            info.AddColumn("PlanId", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PlanTag", 1, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Schichtmodell", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Betriebskalender passes 20 here, whereas the column of the same name in
            // KHKPpsSchichtkalender passes 31.
            info.AddColumn("Betriebskalender", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsSchichtplanSonderschicht. Its leading group is Plantag,
        /// Ressourcenummer, Ressourcetyp and Mandant, and Schichtmodell is the only column that
        /// sets the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsSchichtplanSonderschicht()
        { 
            TableInfo info = new TableInfo("KHKPpsSchichtplanSonderschicht", true, true);
            info.AddColumn("Plantag", 0, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Ressourcenummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ressourcetyp", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Schichtmodell", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsSeriennummernZuordnung. All eight columns before Timestamp
        /// set the sixth argument, pairing a parent and a child article, Auspraegung and serial
        /// number under one BelIDFa. No column sets the fifth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsSeriennummernZuordnung()
        { 
            TableInfo info = new TableInfo("KHKPpsSeriennummernZuordnung", true, true);
            info.AddColumn("ArtikelnummerParent", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungIdParent", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SerienNrParent", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("BelIDFa", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("ArtikelnummerChild", 5, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungIdChild", 6, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("SerienNrChild", 7, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStatArtikel. This is the only table whose leading group is a
        /// single column, ID. Its Mandant does not set the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsStatArtikel()
        { 
            TableInfo info = new TableInfo("KHKPpsStatArtikel", true, true);
            // ID is the only column in this file with the eleventh argument true. It also sets the
            // third argument, which elsewhere only the Timestamp columns do.
            info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Artikelnummer", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // BelID, BelPosID, Datum and Periode leave both the fifth and the sixth argument
            // false, as Mandant does in this table.
            info.AddColumn("BelID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosID", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Datum", 6, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Periode", 7, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("RueckmeldungID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Projekt", 10, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kostentraeger", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStillstandsbegruendungen, whose leading group is
        /// Stillstandnummer and Mandant. Bezeichnung and Memo are the only columns that set the
        /// fifth argument.
        /// </summary>
        public static ITableInfo GetInfoPpsStillstandsbegruendungen()
        { 
            TableInfo info = new TableInfo("KHKPpsStillstandsbegruendungen", true, true);
            info.AddColumn("Stillstandnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // The five Ist columns and Kostenart are short columns that leave the fifth argument
            // false.
            info.AddColumn("IstMitarbeiter", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstNachkalkulation", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstLohnkosten", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstArbeitsplatzkosten", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("IstZusatzkosten", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Kostenart", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Memo", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // ReweVerbuchungsart sits between Memo and Timestamp. Reordering these calls would
            // mean renumbering the ordinals, which count up in call order.
            info.AddColumn("ReweVerbuchungsart", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStlImportArbeitsplanKopf: PlanId and Mandant as the leading
        /// group, then Bezeichnung and Timestamp.
        /// </summary>
        public static ITableInfo GetInfoPpsStlImportArbeitsplanKopf()
        { 
            TableInfo info = new TableInfo("KHKPpsStlImportArbeitsplanKopf", true, true);
            // PlanId here is an int and sets the ninth argument. Only PlanPosId and the two
            // leading FaHistorie columns share that flag.
            info.AddColumn("PlanId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Bezeichnung", 2, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStlImportArbeitsplanPos. Its leading group is PlanId,
        /// PlanPosId and Mandant.
        /// </summary>
        public static ITableInfo GetInfoPpsStlImportArbeitsplanPos()
        { 
            TableInfo info = new TableInfo("KHKPpsStlImportArbeitsplanPos", true, true);
            // In this table PlanId leaves the ninth argument false and PlanPosId sets it, unlike
            // in the Kopf table above.
            info.AddColumn("PlanId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PlanPosId", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Arbeitsplatz", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Arbeitsgang", 5, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung1", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStlImportClassCopy. Its leading group has four columns:
        /// Class, ClassTable, ClassField and Mandant.
        /// </summary>
        public static ITableInfo GetInfoPpsStlImportClassCopy()
        { 
            TableInfo info = new TableInfo("KHKPpsStlImportClassCopy", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ClassTable", 1, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ClassField", 2, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("ClassFieldType", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ToDo", 5, false, 6, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStlImportClassCopyKey with three columns and no Mandant, so
        /// unlike most tables here it has no column with the tenth argument set.
        /// </summary>
        public static ITableInfo GetInfoPpsStlImportClassCopyKey()
        { 
            TableInfo info = new TableInfo("KHKPpsStlImportClassCopyKey", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ClassKey", 1, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStlImportClassCopyTable, which has the same three-column
        /// shape as ClassCopyKey, with ClassTable in place of ClassKey.
        /// </summary>
        public static ITableInfo GetInfoPpsStlImportClassCopyTable()
        { 
            TableInfo info = new TableInfo("KHKPpsStlImportClassCopyTable", true, true);
            info.AddColumn("Class", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("ClassTable", 1, false, 40, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }

        /// <summary>
        /// Builds the layout of KHKPpsStlImportFaHistorie. Its leading group is BelIdFa, ImportTan
        /// and Mandant, followed by GeaendertVon, GeaendertAm and Timestamp.
        /// </summary>
        public static ITableInfo GetInfoPpsStlImportFaHistorie()
        { 
            TableInfo info = new TableInfo("KHKPpsStlImportFaHistorie", true, true);
            // BelIdFa and ImportTan both set the ninth argument, which makes this the only table
            // in the file with two such columns.
            info.AddColumn("BelIdFa", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("ImportTan", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            // GeaendertVon passes 128, the largest value in the fourth position anywhere in this
            // file.
            info.AddColumn("GeaendertVon", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("GeaendertAm", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
            return info; 
        }
    }
}

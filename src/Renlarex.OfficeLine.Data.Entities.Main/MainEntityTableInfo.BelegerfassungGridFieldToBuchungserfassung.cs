/*
 * Builds the schema descriptions for a set of database tables, one static factory method per
 * table. Each method creates a TableInfo from a literal table name and two flags. It then calls
 * AddColumn once per column with the column name, its position, a flag, a length value, eight more
 * flags and the .NET type the column maps to. Every method numbers its columns from 0 without gaps
 * and ends with a byte[] column named Timestamp. The methods read no fields and share no state, so
 * they can be called in any order, and each call returns a new object.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main;

public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
{
    /// <summary>
    /// Describes a 13-column table (positions 0 to 12) whose first six columns, Erfassungstyp
    /// through Belegkennzeichen, are the only ones with the sixth AddColumn argument set to true.
    /// </summary>
    public static ITableInfo GetInfoBelegerfassungGridField()
    {
        // The table name is a literal passed here and is not derived from the method name, so
        // renaming the method leaves the described table unchanged. Both constructor flags are
        // true in every method of this class.
        ITableInfo tableInfo = new TableInfo("ELBELORBelegerfassungGridField", true, true);
        // The arguments are positional: name, position, a flag, a length, eight flags and the CLR
        // type. Swapping two booleans compiles without error, so each literal has to be checked
        // against its slot.
        tableInfo.AddColumn("Erfassungstyp", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridTemplate", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridPosType", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridRow", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridLeft", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        // The fourth argument is a length that is nonzero only for string columns in this class,
        // here 3. Numeric, DateTime and byte[] columns all pass 0.
        tableInfo.AddColumn("Belegkennzeichen", 5, false, 3, false, true, false, false, false, false, false, false, typeof(string));
        // From here on the fifth argument turns true and the sixth false. Across the class, a
        // column whose sixth argument is true always has its fifth argument false.
        tableInfo.AddColumn("GridField", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("GridWidth", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridFormat", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("GridType", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridAlign", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        // GridCanGrow keeps the fifth argument false even though it is outside the leading group,
        // so that argument does not simply mirror the sixth.
        tableInfo.AddColumn("GridCanGrow", 11, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        // Timestamp is the only column in each method whose third and eighth arguments are true.
        // Each method places it at the last position: 12 here, so this table has 13 columns.
        tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Shares Erfassungstyp, GridTemplate, GridLeft and Belegkennzeichen with the grid field table,
    /// but the positions differ. GridLeft is 2 here and 4 there, so a column's position only holds
    /// within its own method.
    /// </summary>
    public static ITableInfo GetInfoBelegerfassungGridTitle()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBelegerfassungGridTitle", true, true);
        tableInfo.AddColumn("Erfassungstyp", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridTemplate", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridLeft", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Belegkennzeichen", 3, false, 3, false, true, false, false, false, false, false, false, typeof(string));
        // GridTitleID is an int column with both the fifth and sixth arguments false, placed
        // between the leading group and the nullable-looking columns that follow.
        tableInfo.AddColumn("GridTitleID", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("GridTitle", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("GridWidth", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridAlign", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("GridVerticalLine", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Describes a six-column table in which the first three columns carry the sixth argument as
    /// true.
    /// </summary>
    public static ITableInfo GetInfoBelegnachweise()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBelegnachweise", true, true);
        // Nummernkreis is a string of length 20 and is the first of the three columns whose sixth
        // argument is true here.
        tableInfo.AddColumn("Nummernkreis", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Jahr", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        // The tenth argument is true here. In this class it is true on every column named exactly
        // Mandant and on no other column.
        tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("BelegNummer", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Seite", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Only the first column, Nummer, has the sixth argument set to true in this eight-column
    /// table.
    /// </summary>
    public static ITableInfo GetInfoBesteuerungsarten()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBesteuerungsarten", true, true);
        tableInfo.AddColumn("Nummer", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        // Kurzbezeichnung has length 4 and its fifth argument false, unlike the two string columns
        // after it.
        tableInfo.AddColumn("Kurzbezeichnung", 1, false, 4, false, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Zusatztext", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
        // Decimal columns pass 0 as length like the other non-string types, so no precision or
        // scale is given through AddColumn.
        tableInfo.AddColumn("UmkehrUmsatzsteuerschuldGrenze", 4, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Dreiecksgeschaeft", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("ReverseCharge", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// The literal table name here uses a different prefix from the other methods, which confirms
    /// that each method names its table explicitly.
    /// </summary>
    public static ITableInfo GetInfoBewertungssaetze()
    {
        ITableInfo tableInfo = new TableInfo("KHKBewertungssaetze", true, true);
        // Mandant sits at position 0 here but at 1 or 2 in other tables. Code that addresses
        // columns should go by the values given here, not by a shared numbering.
        tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("Kennung", 1, false, 5, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Prozentsatz", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("ProzentsatzInventur", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Builds the column layout of the balance sheet definition table. Here the positions are given
    /// as literal numbers in the same 0-based run used by the other methods, so each
    /// value has to be checked by hand when editing.
    /// </summary>
    public static ITableInfo GetInfoBilanzdefinition()
    {
        // Only BilanzID and Mandant have the sixth argument true in this six-column table.
        ITableInfo tableInfo = new TableInfo("ELBELORBilanzdefinition", true, true);
        tableInfo.AddColumn("BilanzID", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Saldo", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        // Definition is a string with length 0 and its twelfth argument true. Buchungsmemo and
        // GSMemo are the only other columns built this way, and no other string column passes 0 as
        // length.
        tableInfo.AddColumn("Definition", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Describes a seven-column table whose sixth-argument columns are at positions 0, 2 and 3.
    /// </summary>
    public static ITableInfo GetInfoBilanzEinstellungen()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBilanzEinstellungen", true, true);
        tableInfo.AddColumn("sAuswertungsID", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        // bSettingOld at position 1 has the sixth argument false, so the columns that carry it are
        // not required to be adjacent or to lead the list.
        tableInfo.AddColumn("bSettingOld", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("sEinstellungsGUID", 3, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("EinstellungsBenennung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("bDefault", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Describes the widest table in this group after the booking table: 23 columns, positions 0 to
    /// 22, with only sEinstellungsGUID carrying the sixth argument.
    /// </summary>
    public static ITableInfo GetInfoBilanzEinstellungenDets()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBilanzEinstellungenDets", true, true);
        // sEinstellungsGUID appears with length 40 and the sixth argument true in this table, in
        // the three Dets tables below and at position 3 in BilanzEinstellungen. Keeping these
        // lengths equal means editing each literal separately.
        tableInfo.AddColumn("sEinstellungsGUID", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("nEINBasis", 1, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nEINUmsatzart", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("bEINUebStVZ", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("bEINUebStNullUnter", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("bEINUnterDeckblatt", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nEINZahlenformat", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        // lEINUmrechungsfaktor is the only decimal column in this table. Like every decimal column
        // in the class, it passes length 0.
        tableInfo.AddColumn("lEINUmrechungsfaktor", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("nEinDezimalen", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nKSTFilter", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nKSTAuswahlAnzeigen", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nKSTAusgabe", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nXLDetail", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("bXLDetBerVglZR", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("bXLDetBerVglZRDiff", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("bXLDetBerVglZRProz", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nS1SpaltenFormat", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("nEINAuswertungskreis", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("sEINAuswertungskreis", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("nKSTDarstellung", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        // This column and DruckDatumAnzeigen have the fifth argument false, unlike the 19 columns
        // at positions 1 to 19 before them.
        tableInfo.AddColumn("bXLDetBerWerteSaldieren", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("DruckDatumAnzeigen", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Describes a four-column table keyed by the shared sEinstellungsGUID and Konto, both with the
    /// sixth argument true.
    /// </summary>
    public static ITableInfo GetInfoBilanzEinstellungenDetsKst()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBilanzEinstellungenDetsKst", true, true);
        tableInfo.AddColumn("sEinstellungsGUID", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Konto", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
        // Kontenbezeichnung allows 90 characters, longer than the 50 used for most text columns in
        // this class.
        tableInfo.AddColumn("Kontenbezeichnung", 2, false, 90, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// A three-column table whose two data columns both carry the sixth argument as true.
    /// </summary>
    public static ITableInfo GetInfoBilanzEinstellungenDetsMand()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBilanzEinstellungenDetsMand", true, true);
        tableInfo.AddColumn("sEinstellungsGUID", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        // The name contains Mandant, but the tenth argument is false here. That flag is set only
        // on columns named exactly Mandant, not on this 200-character string.
        tableInfo.AddColumn("MandantUndBezeichnung", 1, false, 200, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Timestamp", 2, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Describes an eleven-column table in which sEinstellungsGUID and Spalte together are the only
    /// columns with the sixth argument true.
    /// </summary>
    public static ITableInfo GetInfoBilanzEinstellungenDetsSp()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBilanzEinstellungenDetsSp", true, true);
        tableInfo.AddColumn("sEinstellungsGUID", 0, false, 40, false, true, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Spalte", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
        // The period columns are typed int, while the other cbo columns in this table are short.
        // The type passed here decides the CLR type the column maps to.
        tableInfo.AddColumn("cboPeriodeVonSpalte", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("cboPeriodeBisSpalte", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("cboDatenartSpalte", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("cboWaehrungSpalte", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("cboAnteilsbezugSpalte", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        // The one text column of this table, with length 50.
        tableInfo.AddColumn("txtUeberschriftTextSpalte", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("cboUeberschriftPeriodeSpalte", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("AnteilsBezugOK", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }

    /// <summary>
    /// Describes the booking entry table, the largest here with 43 columns at positions 0 to 42.
    /// Only Tan and Mandant have the sixth argument true.
    /// </summary>
    public static ITableInfo GetInfoBuchungserfassung()
    {
        ITableInfo tableInfo = new TableInfo("ELBELORBuchungserfassung", true, true);
        // Tan is the only column in the class whose ninth argument is true.
        tableInfo.AddColumn("Tan", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
        tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
        tableInfo.AddColumn("Sitzung", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        // Benutzer is a 128-character string with the fifth argument false, unlike the other
        // string columns of this table.
        tableInfo.AddColumn("Benutzer", 3, false, 128, false, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Status", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Journal", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Periode", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        // DateTime columns such as Buchungsdatum pass 0 as length, like the other non-string
        // types.
        tableInfo.AddColumn("Buchungsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("KtoSoll", 8, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("KtoSollTyp", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("KtoSollSammelkto", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("KtoHaben", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("KtoHabentyp", 12, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("KtoHabenSammelkto", 13, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Anlagenbuchung", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Belegdatum", 15, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        // Belegnummer is a string of length 20 here, while the Belegnachweise table stores
        // BelegNummer as an int, so the two are not the same column type.
        tableInfo.AddColumn("Belegnummer", 16, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Buchungstext", 17, false, 255, true, false, false, false, false, false, false, false, typeof(string));
        // Buchungsmemo follows the same length-0, twelfth-argument-true pattern as Definition and
        // GSMemo.
        tableInfo.AddColumn("Buchungsmemo", 18, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("Buchungsbetrag", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("BuchungsbetragNichtSkontierfaehig", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Buchungswaehrung", 21, false, 3, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Eigenwaehrungsbetrag", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        // Steuerart holds at most 2 characters. EULand also uses length 2 and Buchungswaehrung
        // uses 3.
        tableInfo.AddColumn("Steuerart", 23, false, 2, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("Steuercode", 24, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Steuerberechnung", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Steuersatz", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Steuerbetrag", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
        tableInfo.AddColumn("Buchungsschluessel", 28, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Adresse", 29, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Periodik", 30, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Belegart", 31, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("GSSchluessel", 32, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        // GSMemo is the second text column in this table built with length 0 and the twelfth
        // argument true.
        tableInfo.AddColumn("GSMemo", 33, false, 0, true, false, false, false, false, false, false, true, typeof(string));
        tableInfo.AddColumn("JournalAlt", 34, false, 0, true, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("EULand", 35, false, 2, true, false, false, false, false, false, false, false, typeof(string));
        tableInfo.AddColumn("EUUStID", 36, false, 15, true, false, false, false, false, false, false, false, typeof(string));
        // EUDreiecksgeschaeft has the fifth argument false, like AnDatevExportiert further down,
        // while its neighbours have it true.
        tableInfo.AddColumn("EUDreiecksgeschaeft", 37, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        tableInfo.AddColumn("Aenderungsdatum", 38, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
        tableInfo.AddColumn("Abschluss", 39, false, 0, true, false, false, false, false, false, false, false, typeof(int));
        tableInfo.AddColumn("Steuernummer", 40, false, 20, true, false, false, false, false, false, false, false, typeof(string));
        // AnDatevExportiert is the last data column. A column added after it has to take position
        // 42, and Timestamp then moves to 43 to keep the gapless run.
        tableInfo.AddColumn("AnDatevExportiert", 41, false, 0, false, false, false, false, false, false, false, false, typeof(short));
        // Timestamp closes the list at position 42, so the column count for this table is 43.
        tableInfo.AddColumn("Timestamp", 42, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
        return tableInfo;
    }
}

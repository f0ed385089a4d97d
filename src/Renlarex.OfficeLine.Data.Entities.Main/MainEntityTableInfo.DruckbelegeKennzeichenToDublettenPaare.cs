/*
 * Builds ITableInfo descriptions for twelve ELBELOR tables covering print documents, print
 * processes and address duplicates, with one public static factory per table on the partial
 * MainEntityTableInfo class. Each factory creates a new TableInfo from the table name and two true
 * flags, then registers its columns through AddColumn in position order and returns it. Callers
 * therefore get an independent object on every call, and the methods share no state. The factories
 * do not call one another and need no particular call order. Tables whose names end in 2 set the
 * sixth and ninth arguments on an int TAN column, rather than setting the sixth on several columns
 * such as Typ and Druckprozess.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
  {
    /// <summary>
    /// Describes ELBELORDruckbelegeKennzeichen. Each AddColumn call passes the column name, its
    /// position, a flag, a width, eight more flags and the CLR type. Positions here run from 0 to
    /// 12 in call order with no gaps, so a new column would continue at 13.
    /// </summary>
    public static ITableInfo GetInfoDruckbelegeKennzeichen()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckbelegeKennzeichen", true, true);
      // The sixth argument is true for the first six columns, BelID through BerichtName, and false
      // for the rest. Those six columns also have the fifth argument false.
      tableInfo.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Druckbeleg", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      // Mandant has the tenth argument true. The same holds for the Mandant column in every table
      // of this file that has one, and for no other column.
      tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("Typ", 3, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckindex", 4, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      // BerichtName and Mitarbeiter both pass 128 as the width. The non-string columns in this
      // table pass 0.
      tableInfo.AddColumn("BerichtName", 5, false, 128, false, true, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Warten", 6, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Exemplare", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckkennzeichen", 8, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Datum", 9, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
      tableInfo.AddColumn("Mitarbeiter", 10, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      // DruckbelegTAN has the same int type as the TAN column of ELBELORDruckprozesseDruckbelege2
      // and the DruckbelegTAN column of ELBELORDruckprozesseDruckbelegeBenutzer2. Values can
      // therefore move between these columns without narrowing.
      tableInfo.AddColumn("DruckbelegTAN", 11, false, 0, false, false, false, false, false, false, false, false, typeof (int));
      // Timestamp is the last column and the only one here with the third and eighth arguments
      // true. Every method in this file ends with a Timestamp column declared with these same
      // arguments; only its position differs.
      tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckbelegeKorrespondenz, the widest table in this file, with 50 columns at
    /// positions 0 to 49.
    /// </summary>
    public static ITableInfo GetInfoDruckbelegeKorrespondenz()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckbelegeKorrespondenz", true, true);
      // The sixth argument is set on Mandant, Typ and Druckbeleg in that order.
      // ELBELORDruckbelegeKennzeichen sets it on the same three names in the order Druckbeleg,
      // Mandant, Typ, so positions differ between the tables: Mandant is 0 here and 2 there.
      tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("Typ", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckbeleg", 2, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      // Kennzeichen has width 3, the same width as Belegkennzeichen in both
      // ELBELORDruckprozesseBelegarten tables.
      tableInfo.AddColumn("Kennzeichen", 3, false, 3, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Bezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // Besides the three leading columns and Timestamp, the only columns here with the fifth
      // argument false are IstStandard, HatLogo, BildAnzeige, FontBold, FontItalic, FontUnderline,
      // HatSteuercode and SichtbarPos1 to SichtbarPos3. Every other column passes true.
      tableInfo.AddColumn("IstStandard", 5, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Belegstil", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Adressposition", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("HatLogo", 8, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // Logo is a byte[] with width 0 and the twelfth argument true. Spalte1Text to Spalte4Text
      // are the only other columns in this file with that flag, and they also pass width 0 even
      // though they are strings.
      tableInfo.AddColumn("Logo", 9, false, 0, true, false, false, false, false, false, false, true, typeof (byte[]));
      tableInfo.AddColumn("LogoName", 10, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // Dimensions, margins, spacing and font size in this table use Decimal. FontColor is an int,
      // and the remaining layout settings are short.
      tableInfo.AddColumn("LogoHoehe", 11, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("LogoBreite", 12, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("LogoRandOben", 13, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("LogoRandLinks", 14, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("LogoBelegkopf", 15, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("BildAnzeige", 16, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("BildHoehe", 17, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("BildBreite", 18, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("BildRandLinks", 19, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("BildBehandlung", 20, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Fusstextspalten", 21, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Spaltenabstand", 22, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Spaltenhoehe", 23, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Textausrichtung", 24, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Spaltenausgabe", 25, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("FontName", 26, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("FontSize", 27, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("FontColor", 28, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("FontWeight", 29, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("FontBold", 30, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("FontItalic", 31, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("FontUnderline", 32, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // Column widths and texts come in four pairs, Spalte1 to Spalte4, at positions 33 to 40.
      // Each Breite is directly followed by its Text, so Spalte3Breite is at 37 and Spalte3Text is
      // at 38.
      tableInfo.AddColumn("Spalte1Breite", 33, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Spalte1Text", 34, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Spalte2Breite", 35, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Spalte2Text", 36, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Spalte3Breite", 37, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Spalte3Text", 38, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Spalte4Breite", 39, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Spalte4Text", 40, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("HatSteuercode", 41, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("SichtbarPos1", 42, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("SichtbarPos2", 43, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("SichtbarPos3", 44, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // The page margins RandOben, RandLinks, RandRechts and RandUnten at positions 45 to 48 are
      // separate from LogoRandOben and LogoRandLinks at 13 and 14.
      tableInfo.AddColumn("RandOben", 45, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("RandLinks", 46, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("RandRechts", 47, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("RandUnten", 48, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Timestamp", 49, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesse, which has four columns. Typ and Druckprozess carry the sixth
    /// argument, and Druckprozess alone also carries the ninth.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesse()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesse", true, true);
      tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      // Across this file, the ninth argument is true only here and on the TAN columns of the
      // tables ending in 2. In each of these cases the column is an int.
      tableInfo.AddColumn("Druckprozess", 1, false, 0, false, true, false, false, true, false, false, false, typeof (int));
      tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesse2, which has no Druckprozess column. Its int TAN at position 0
    /// is the only column with the sixth argument true.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesse2()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesse2", true, true);
      tableInfo.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof (int));
      // Mandant keeps the tenth argument here but, unlike Mandant in the other tables of this
      // file, not the sixth.
      tableInfo.AddColumn("Mandant", 1, false, 0, false, false, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("Typ", 2, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // In this table Bezeichnung is required, while in ELBELORDruckprozesse it is nullable.
      // Inserts here must supply a name of at most 50 characters.
      tableInfo.AddColumn("Bezeichnung", 3, false, 50, false, false, false, false, false, false, false, false, typeof (string));
      // Variante is a string of width 10 with the fifth argument true.
      tableInfo.AddColumn("Variante", 4, false, 10, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesseBelegarten. The sixth argument is set on Typ, Druckprozess and
    /// Belegkennzeichen.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesseBelegarten()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesseBelegarten", true, true);
      tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckprozess", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Belegkennzeichen", 2, false, 3, false, true, false, false, false, false, false, false, typeof (string));
      // Standard has the fifth argument true. ELBELORDruckprozesseBelegarten2 has IstStandard at
      // position 3 instead, with the fifth argument false, and it has no Formularvariante column.
      tableInfo.AddColumn("Standard", 3, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      // Formularvariante is sized 10 to match Variante in ELBELORDruckprozesse2.
      tableInfo.AddColumn("Formularvariante", 4, false, 10, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesseBelegarten2, which has five columns. TAN is the only column
    /// with the sixth argument true.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesseBelegarten2()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesseBelegarten2", true, true);
      tableInfo.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof (int));
      // DruckprozessTAN is an int like the TAN column of ELBELORDruckprozesse2. Neither it nor
      // Belegkennzeichen carries the sixth argument here.
      tableInfo.AddColumn("DruckprozessTAN", 1, false, 0, false, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Belegkennzeichen", 2, false, 3, false, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("IstStandard", 3, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesseDruckbelege. The sixth argument is set on Typ, Druckprozess
    /// and Druckbeleg.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesseDruckbelege()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesseDruckbelege", true, true);
      tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckprozess", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      // Druckbeleg is an int here but a short in ELBELORDruckbelegeKennzeichen. Values copied
      // between the two tables must fit in a short.
      tableInfo.AddColumn("Druckbeleg", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      // Druckindex, Druckmodus and Exemplare have the fifth argument true here.
      // ELBELORDruckprozesseDruckbelege2 declares all three with false.
      tableInfo.AddColumn("Druckindex", 3, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckmodus", 4, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Warten", 5, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Exemplare", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesseDruckbelege2, which has eleven columns at positions 0 to 10.
    /// Only TAN has the sixth argument, and every column except Bemerkung has the fifth argument
    /// false.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesseDruckbelege2()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesseDruckbelege2", true, true);
      tableInfo.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof (int));
      tableInfo.AddColumn("DruckprozessTAN", 1, false, 0, false, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Druckindex", 2, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // Bemerkung and BerichtName both have width 128, the same width as BerichtName in
      // ELBELORDruckbelegeKennzeichen.
      tableInfo.AddColumn("Bemerkung", 3, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("BerichtName", 4, false, 128, false, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Druckmodus", 5, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Warten", 6, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Exemplare", 7, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // IstHauptbeleg and IstErstesExemplarEinOriginal are shorts with the fifth argument false,
      // like Warten and Exemplare before them.
      tableInfo.AddColumn("IstHauptbeleg", 8, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("IstErstesExemplarEinOriginal", 9, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDruckprozesseDruckbelegeBenutzer2, which has thirteen columns at positions
    /// 0 to 12. TAN is the only column with the sixth argument.
    /// </summary>
    public static ITableInfo GetInfoDruckprozesseDruckbelegeBenutzer2()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDruckprozesseDruckbelegeBenutzer2", true, true);
      tableInfo.AddColumn("TAN", 0, false, 0, false, true, false, false, true, false, false, false, typeof (int));
      tableInfo.AddColumn("DruckbelegTAN", 1, false, 0, false, false, false, false, false, false, false, false, typeof (int));
      // UserName and ComputerName have width 128 and the fifth argument false. The printer and
      // tray columns after them also have width 128 but pass true.
      tableInfo.AddColumn("UserName", 2, false, 128, false, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("ComputerName", 3, false, 128, false, false, false, false, false, false, false, false, typeof (string));
      // Drucker1 to Drucker3 sit at positions 4 to 6 and Papierschacht1 to Papierschacht3 at 7 to
      // 9. Each tray is therefore three positions after the printer with the same number; for
      // example, Drucker2 is at 5 and Papierschacht2 is at 8.
      tableInfo.AddColumn("Drucker1", 4, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Drucker2", 5, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Drucker3", 6, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Papierschacht1", 7, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Papierschacht2", 8, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Papierschacht3", 9, false, 128, true, false, false, false, false, false, false, false, typeof (string));
      // MitHintergrundbild has the fifth argument true, while DruckerzuordnungAktiv has it false.
      tableInfo.AddColumn("MitHintergrundbild", 10, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("DruckerzuordnungAktiv", 11, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDublettenAdressen, which has 19 columns at positions 0 to 18. Adresse and
    /// Mandant carry the sixth argument.
    /// </summary>
    public static ITableInfo GetInfoDublettenAdressen()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDublettenAdressen", true, true);
      tableInfo.AddColumn("Adresse", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      // Name, Strasse, Hausnummer, Ansprechpartner, Vorwahl and Land pass width 5. NormName,
      // NormAnsprechpartner and NormStrasse pass 100.
      tableInfo.AddColumn("Name", 2, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("PLZ", 3, false, 10, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Ort", 4, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Strasse", 5, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Hausnummer", 6, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Ansprechpartner", 7, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      // Telefon, Telefax and Mobilfunk each have width 15, and PLZ has width 10.
      tableInfo.AddColumn("Telefon", 8, false, 15, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Telefax", 9, false, 15, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Mobilfunk", 10, false, 15, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Vorwahl", 11, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Status", 12, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("NormName", 13, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("NormAnsprechpartner", 14, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("NormStrasse", 15, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Land", 16, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      // ELBELORTimestamp is an ordinary nullable 8-byte column without the row-version flags of
      // Timestamp. The data layer does not treat it as a concurrency token.
      tableInfo.AddColumn("ELBELORTimestamp", 17, false, 8, true, false, false, false, false, false, false, false, typeof (byte[]));
      tableInfo.AddColumn("Timestamp", 18, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes ELBELORDublettenNichtPaare, which has five columns. Adresse1, Adresse2 and Mandant
    /// carry the sixth argument.
    /// </summary>
    public static ITableInfo GetInfoDublettenNichtPaare()
    {
      ITableInfo tableInfo = new TableInfo("ELBELORDublettenNichtPaare", true, true);
      // Adresse1 and Adresse2 are separate int columns, so the pair 1, 2 and the pair 2, 1 are
      // stored as different column values. Nothing in this description puts the two addresses in a
      // fixed order.
      tableInfo.AddColumn("Adresse1", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Adresse2", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      // Probability is a short with the fifth argument true, declared the same way in
      // ELBELORDublettenPaare.
      tableInfo.AddColumn("Probability", 3, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Stores address pairs with an overall Probability plus a score per field and the FuzzyRule
    /// used. It has the same ordered three-column key as ELBELORDublettenNichtPaare, so a pair can
    /// be present in both tables at once.
    /// </summary>
    public static ITableInfo GetInfoDublettenPaare()
    {
      // ELBELORDublettenPaare has ten columns at positions 0 to 9.
      ITableInfo tableInfo = new TableInfo("ELBELORDublettenPaare", true, true);
      tableInfo.AddColumn("Adresse1", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Adresse2", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("Probability", 3, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      // FuzzyRule, ProbName, ProbAnsprechpartner, ProbStrasse and ProbOrt fill positions 4 to 8.
      // As a result, Timestamp sits at 9 here, instead of at 4 as in ELBELORDublettenNichtPaare.
      tableInfo.AddColumn("FuzzyRule", 4, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("ProbName", 5, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("ProbAnsprechpartner", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("ProbStrasse", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("ProbOrt", 8, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }
  }
}

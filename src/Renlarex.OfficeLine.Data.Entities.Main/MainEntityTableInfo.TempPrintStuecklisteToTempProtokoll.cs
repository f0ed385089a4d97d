/*
 * Describes the layout of seven tables as ITableInfo objects, one static method per table. Each
 * method creates a TableInfo from the table name and two true flags, adds every column through
 * AddColumn in positional order, and returns the finished object. The methods take no input and
 * share no state, so each call builds a separate description and the methods can be called in any
 * order. Six tables open with the same four columns, ConnID, ID, InfodruckId and InfodruckDatum,
 * and every table ends with a byte-array Timestamp column, so the same argument pattern repeats
 * throughout.
 */
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  /// <summary>
  /// Provides the table info for each table of the Main context.
  /// </summary>
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
  {
    /// <summary>
    /// Builds the sixteen-column description of tELBELORPrintStueckliste. The second argument of
    /// each AddColumn call is the column index, and it runs from 0 to 15 in the order of the calls.
    /// </summary>
    public static ITableInfo GetInfoTempPrintStueckliste()
    {
      // The constructor gets the same two true flags in every method of this class; only the table
      // name differs.
      ITableInfo tableInfo = new TableInfo("tELBELORPrintStueckliste", true, true);
      // ConnID, ID, InfodruckId and InfodruckDatum are the only columns of this table whose sixth
      // argument is true. The same four-column block opens each print table below, so any new data
      // column goes after it and before Timestamp.
      tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      // ID is typed short here, while the two Ueberweisung tables type it as int. The type is
      // chosen separately for each table, so check it when copying a block from one method to
      // another.
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
      // The fourth argument is nonzero only for string columns, here 31 for Artikelnummer.
      // Numeric, date and byte-array columns pass 0.
      tableInfo.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Bezeichnung1", 6, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Bezeichnung2", 7, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Mengeneinheit", 9, false, 10, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("MengeNKS", 10, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Lagerort", 11, false, 110, true, false, false, false, false, false, false, false, typeof (string));
      // Auspraegungstext is a string column whose fourth argument is 0 and whose last flag is
      // true. Mandant, Empfaenger, PreNotification and FehlerText further down use the same
      // combination. Every other string column gives an explicit size and leaves the last flag
      // false.
      tableInfo.AddColumn("Auspraegungstext", 12, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      // FirstElement passes false as its fifth argument, unlike the other data columns of this
      // table. Skonto, IstSkontierfaehigDruck and StatusKz in the later tables follow the same
      // pattern.
      tableInfo.AddColumn("FirstElement", 13, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("StuecklistenText", 14, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      // Timestamp closes every table in this class and is the only column whose eighth argument is
      // true; its third argument is true as well. Its index is one past the last data column, so
      // adding a column here means raising Timestamp's index from 15.
      tableInfo.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Builds the thirteen-column description of tELBELORPrintUeberweisung, with indexes 0 to 12.
    /// </summary>
    public static ITableInfo GetInfoTempPrintUeberweisung()
    {
      ITableInfo tableInfo = new TableInfo("tELBELORPrintUeberweisung", true, true);
      tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      // Unlike in the Stueckliste, VESR, ZKD and Zuschlag tables, ID is typed int here.
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Hausbank", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // BLZ and Konto, sized 8 and 16, sit at indexes 5 and 6. The SEPA variant puts IBAN and BIC
      // at those same positions and otherwise repeats this layout column for column.
      tableInfo.AddColumn("BLZ", 5, false, 8, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Konto", 6, false, 16, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("VWZ", 7, false, 200, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("BetragDrucken", 8, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("WKZ", 9, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Betrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      // Skonto is a short like BetragDrucken, but it takes false as its fifth argument where
      // BetragDrucken takes true.
      tableInfo.AddColumn("Skonto", 11, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // Timestamp takes index 12, directly after Skonto.
      tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Builds tELBELORPrintUeberweisungSEPA with the same thirteen columns, names, sizes and flags
    /// as GetInfoTempPrintUeberweisung, except for indexes 5 and 6. A change to one of the shared
    /// columns has to be repeated in the other method to keep the two layouts alike.
    /// </summary>
    public static ITableInfo GetInfoTempPrintUeberweisungSEPA()
    {
      ITableInfo tableInfo = new TableInfo("tELBELORPrintUeberweisungSEPA", true, true);
      tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Hausbank", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // The size 34 matches the longest IBAN allowed, which is 34 characters.
      tableInfo.AddColumn("IBAN", 5, false, 34, true, false, false, false, false, false, false, false, typeof (string));
      // The size 11 fits the longer of the two BIC forms, which have 8 or 11 characters.
      tableInfo.AddColumn("BIC", 6, false, 11, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("VWZ", 7, false, 200, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("BetragDrucken", 8, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("WKZ", 9, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Betrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Skonto", 11, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Builds the fifteen-column description of tELBELORPrintVESR, with indexes 0 to 14 and ID
    /// typed short.
    /// </summary>
    public static ITableInfo GetInfoTempPrintVESR()
    {
      ITableInfo tableInfo = new TableInfo("tELBELORPrintVESR", true, true);
      tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Mode", 4, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Bank", 5, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("VESRBank", 6, false, 70, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Referenz", 7, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("VESRCode", 8, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      // Mandant and Empfaenger use the unsized string pattern, with size 0 and the last flag true.
      // The bank, reference and code columns before them carry fixed sizes of 50, 70, 50 and 100.
      tableInfo.AddColumn("Mandant", 9, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Empfaenger", 10, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Bruttobetrag1", 11, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Bruttobetrag2", 12, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      // Wkz is sized 5 here and in the ZKD table. The column is sized 50 as WKZ in the two
      // Ueberweisung tables and 3 in tKHKProtokoll, so each table keeps its own width.
      tableInfo.AddColumn("Wkz", 13, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      // Timestamp takes index 14, directly after Wkz.
      tableInfo.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Builds tELBELORPrintZKD, the widest table here, with 48 columns at indexes 0 to 47. Apart
    /// from the leading block and Timestamp, every column passes true as its fifth argument.
    /// </summary>
    public static ITableInfo GetInfoTempPrintZKD()
    {
      ITableInfo tableInfo = new TableInfo("tELBELORPrintZKD", true, true);
      tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Inkassotext", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Inkassobezeichnung", 5, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // Indexes 6 to 9 and 10 to 13 form two parallel groups: SkontoTage, DatumText, SkontoProzent
      // and BetragSkonto, suffixed 1 and 2. Both groups have the same types and sizes in the same
      // order.
      tableInfo.AddColumn("SkontoTage1", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("DatumText1", 7, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("SkontoProzent1", 8, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("BetragSkonto1", 9, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("SkontoTage2", 10, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("DatumText2", 11, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("SkontoProzent2", 12, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("BetragSkonto2", 13, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("TageText", 14, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("ProzentText", 15, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Wkz", 16, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      // NettoTage, DatumTextNetto, NettoText, BetragNetto and NettoTageText at indexes 17 to 21
      // form a third group. Its columns do not follow the order of the two Skonto groups.
      tableInfo.AddColumn("NettoTage", 17, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("DatumTextNetto", 18, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("NettoText", 19, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("BetragNetto", 20, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("NettoTageText", 21, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // WkzEuro and the three Euro amounts at indexes 22 to 25 are separate columns named after
      // BetragSkonto1, BetragSkonto2 and BetragNetto. SkontoBasisbetragEuro at index 46 is the
      // counterpart of SkontoBasisbetrag at 45.
      tableInfo.AddColumn("WkzEuro", 22, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("BetragSkonto1Euro", 23, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("BetragSkonto2Euro", 24, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("BetragNettoEuro", 25, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("EntsprichtText", 26, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("BisText", 27, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("SofortText", 28, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // The three DateTime columns Nettodatum, Skontodatum1 and Skontodatum2 follow the text
      // columns instead of sitting inside their groups. Valutatext and Valutadatum, and later
      // Abbuchungsdatum and Abbuchungstext, pair a text column sized 30 with a date.
      tableInfo.AddColumn("Nettodatum", 29, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Skontodatum1", 30, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Skontodatum2", 31, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Valutatext", 32, false, 30, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Valutadatum", 33, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      // Indexes 34 to 41 hold four KK pairs, each a value column followed by a matching Text
      // column sized 20. The value columns are sized 50, 20, 10 and 50 in that order.
      tableInfo.AddColumn("KKGesellschaft", 34, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKGesellschaftText", 35, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKNummer", 36, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKNummerText", 37, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKGueltigkeit", 38, false, 10, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKGueltigkeitText", 39, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKInhaber", 40, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("KKInhaberText", 41, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      // PreNotification is the only unsized string column in this table.
      tableInfo.AddColumn("PreNotification", 42, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Abbuchungsdatum", 43, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Abbuchungstext", 44, false, 30, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("SkontoBasisbetrag", 45, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("SkontoBasisbetragEuro", 46, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      // Timestamp takes index 47, directly after SkontoBasisbetragEuro.
      tableInfo.AddColumn("Timestamp", 47, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Builds the twelve-column description of tELBELORPrintZuschlag, with indexes 0 to 11 and ID
    /// typed short.
    /// </summary>
    public static ITableInfo GetInfoTempPrintZuschlag()
    {
      ITableInfo tableInfo = new TableInfo("tELBELORPrintZuschlag", true, true);
      tableInfo.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("InfodruckId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("InfodruckDatum", 3, false, 0, false, true, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Zuschlagsart", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Zuschlag", 5, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      // VorID is a string sized 50, not an integer like the ID columns of the leading block.
      tableInfo.AddColumn("VorID", 6, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Steuercode", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("ZuschlagEuro", 8, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("ZuschlagText", 9, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // IstSkontierfaehigDruck is a short with false as its fifth argument, like Skonto in the
      // Ueberweisung tables.
      tableInfo.AddColumn("IstSkontierfaehigDruck", 10, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Builds the 35-column description of tKHKProtokoll, with indexes 0 to 34. It does not use the
    /// leading block of the print tables, so its first two columns follow a different pattern.
    /// </summary>
    public static ITableInfo GetInfoTempProtokoll()
    {
      ITableInfo tableInfo = new TableInfo("tKHKProtokoll", true, true);
      // ID comes first here and is the only column in this class whose third, sixth and eleventh
      // arguments are all true. The eleventh argument is false for every other column in every
      // method.
      tableInfo.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof (int));
      // ConnID is at index 1 here and passes false as both its fifth and sixth arguments. In the
      // print tables it sits at index 0 with the sixth argument true.
      tableInfo.AddColumn("ConnID", 1, false, 0, false, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("ProtokollTyp", 2, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("BelegID", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Belegnummer", 4, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Belegdatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Belegjahr", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Belegart", 7, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Kto", 8, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Matchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // Wkz is sized 3 in this table, narrower than in the VESR and ZKD tables.
      tableInfo.AddColumn("Wkz", 10, false, 3, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("FehlerID", 11, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      // FehlerText is the only unsized string column here.
      tableInfo.AddColumn("FehlerText", 12, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("StatusKz", 13, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Anzahl1", 14, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Anzahl2", 15, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      // Betrag through Betrag7, at indexes 16 to 22, are seven decimal columns with identical
      // arguments apart from name and index.
      tableInfo.AddColumn("Betrag", 16, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Betrag2", 17, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Betrag3", 18, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Betrag4", 19, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Betrag5", 20, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Betrag6", 21, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      tableInfo.AddColumn("Betrag7", 22, false, 0, true, false, false, false, false, false, false, false, typeof (decimal));
      // The Text columns come in three widths: Text1 to Text3 at 31, Text4 to Text7 at 50, and
      // Text8 at 256.
      tableInfo.AddColumn("Text1", 23, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text2", 24, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text3", 25, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text4", 26, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text5", 27, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text6", 28, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text7", 29, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Text8", 30, false, 256, true, false, false, false, false, false, false, false, typeof (string));
      // Datum1 to Datum3, at indexes 31 to 33, are DateTime columns with identical arguments apart
      // from name and index.
      tableInfo.AddColumn("Datum1", 31, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Datum2", 32, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      tableInfo.AddColumn("Datum3", 33, false, 0, true, false, false, false, false, false, false, false, typeof (System.DateTime));
      // Timestamp at index 34 ends this table, as it ends the other six.
      tableInfo.AddColumn("Timestamp", 34, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }
  }
}

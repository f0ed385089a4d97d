/*
 * Builds ITableInfo descriptions for nine tables, one static method per table, as one part of the
 * partial MainEntityTableInfo provider. Each method creates a fresh TableInfo from a table name
 * and two true flags, registers every column through AddColumn in a fixed order, and returns it.
 * Callers get a new, independent description on every call, and no state is shared between the
 * methods. In each method the column indices run from 0 without gaps in call order, and every
 * table ends with a Timestamp column of type byte[]. The three Druckbelege methods register
 * identical column lists and differ only in the table name.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
  public partial class MainEntityTableInfo : IEntityTableInfoProvider
  {
    /// <summary>
    /// Describes KHKDispoArtikel with 15 columns (indices 0 to 14). The sixth AddColumn argument is
    /// true on the first four columns, BelPosID, Type, BelPosStID and Mandant, and false on all
    /// later ones. Nothing is cached, so each call builds and returns a new object.
    /// </summary>
    public static ITableInfo GetInfoDispoArtikel()
    {
      // The cast to ITableInfo is needed because AddColumn is called through the interface that
      // the method returns. The two true constructor flags appear with the same values in all nine
      // methods.
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDispoArtikel", true, true);
      // AddColumn argument layout, which every call in this class follows: name, index, a flag, an
      // integer, then eight flags, then the CLR type. Non-string columns always get 0 for the
      // integer, and string columns here get a positive value such as 31.
      tableInfo.AddColumn("BelPosID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Type", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("BelPosStID", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      // Every Mandant column in this class has its tenth argument set to true, and no other column
      // has that flag set. When adding a Mandant column to another table, copy this pattern.
      tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      // The fifth argument becomes true from this column on. In this class that flag is only ever
      // true on columns whose sixth argument is false.
      tableInfo.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Lieferwoche", 6, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Liefertermin", 7, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
      tableInfo.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("VorPosId", 9, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("VorPosStID", 10, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Projektnummer", 11, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Materialteileart", 12, false, 3, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Lieferant", 13, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      // The Timestamp pattern repeats as the last column of every table: byte[] type, third and
      // eighth arguments true, integer 0. The index must stay one past the previous column, here
      // 14 after Lieferant at 13.
      tableInfo.AddColumn("Timestamp", 14, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDispoHistory with five columns. The first four all have the sixth argument set:
    /// Artikel, AuspraegungID, Periode and Mandant.
    /// </summary>
    public static ITableInfo GetInfoDispoHistory()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDispoHistory", true, true);
      // This column is named Artikel rather than Artikelnummer, but it uses the same integer 31 as
      // the Artikelnummer columns in the other tables.
      tableInfo.AddColumn("Artikel", 0, false, 31, false, true, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Periode", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDispostapel with 18 columns (0 to 17). The sixth argument is set on
    /// Stapelkennung, Stapeltyp and Mandant.
    /// </summary>
    public static ITableInfo GetInfoDispostapel()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDispostapel", true, true);
      // The integer 10 matches the Stapelkennung column in GetInfoDispostapelPositionen. Changing
      // one without the other makes the two descriptions disagree.
      tableInfo.AddColumn("Stapelkennung", 0, false, 10, false, true, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Stapeltyp", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("Bestellwoche", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Dispowoche", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Bestelltermin", 5, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
      tableInfo.AddColumn("Dispotermin", 6, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
      tableInfo.AddColumn("Karenztage", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Konsolidate", 8, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      // From here to Preisoptimierung, and again for Verursacher and ZukunftBestellungen, the
      // fifth argument is false even though the sixth is also false. That sets these short columns
      // apart from the surrounding ones.
      tableInfo.AddColumn("Mindestbestellmenge", 9, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Gebindefaktor", 10, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("WBZBestellung", 11, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Terminoptimierung", 12, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Preisoptimierung", 13, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      // Mengenabweichung sits between the two groups of short columns with the fifth flag false,
      // but it has that flag true.
      tableInfo.AddColumn("Mengenabweichung", 14, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Verursacher", 15, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("ZukunftBestellungen", 16, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDispostapelPositionen with 58 columns (0 to 57), the largest table here. Only
    /// Mandant and ID carry the sixth argument. Inserting a column in the middle means shifting the
    /// index of every later column by one to keep the sequence gapless.
    /// </summary>
    public static ITableInfo GetInfoDispostapelPositionen()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDispostapelPositionen", true, true);
      // Unlike the other tables, Mandant comes first here, at index 0, ahead of ID.
      tableInfo.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      // ID is the only column in the whole class whose ninth argument is true.
      tableInfo.AddColumn("ID", 1, false, 0, false, true, false, false, true, false, false, false, typeof (int));
      // From index 2 onward, nearly every column has the fifth argument true and the sixth false.
      // The exceptions are Preiskennzeichen and the closing Timestamp.
      tableInfo.AddColumn("Stapelkennung", 2, false, 10, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Lieferant", 3, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("WKz", 4, false, 3, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Bestellwoche", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Bestelltermin", 6, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
      tableInfo.AddColumn("Ursprungsart", 7, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Wiederbeschaffungszeit", 8, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Artikelnummer", 9, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("AuspraegungID", 10, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Bezeichnung1", 11, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Bezeichnung2", 12, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Lieferwoche", 13, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Liefertermin", 14, false, 0, true, false, false, false, false, false, false, false, typeof (DateTime));
      tableInfo.AddColumn("Steuercode", 15, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Steuerklasse", 16, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Erloescode", 17, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      // The price and quantity columns from here on use Decimal, while the companion columns
      // ending in Nks or NKS use short.
      tableInfo.AddColumn("Einzelpreis", 18, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("EinzelpreisNks", 19, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Rabatt", 20, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Rabattbetrag", 21, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Gesamtpreis", 22, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("GesamtpreisIntern", 23, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("GesamtpreisInternEW", 24, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Menge", 25, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("MengeBedarf", 26, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("MengeBasis", 27, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("MengeBasisBedarf", 28, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("MengeBasisEinheit", 29, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("MengeBasisNKS", 30, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("MengeEKEinheit", 31, false, 5, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("MengeEKUmrechnung", 32, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("MengeEKBerechnung", 33, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("MengeEKDimensionen", 34, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("MengeEKNKS", 35, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("MengeEKGebinde", 36, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("MengeEKMindest", 37, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      // Dimensionstext, Langtext and Rahmenvertragstext are the only columns with the twelfth
      // argument set. They are strings with integer 0 instead of a positive value like the other
      // string columns.
      tableInfo.AddColumn("Dimensionstext", 38, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Langtext", 39, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("Preiseinheit", 40, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Bestellnummer", 41, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Referenzbezeichnung1", 42, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Referenzbezeichnung2", 43, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("ErloescodeLieferant", 44, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Sprache", 45, false, 3, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("EULand", 46, false, 2, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("EUUStID", 47, false, 15, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Besteuerung", 48, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Kostenstelle", 49, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Kostentraeger", 50, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      // Preiskennzeichen is the only column in this table besides Mandant, ID and Timestamp with
      // the fifth argument false.
      tableInfo.AddColumn("Preiskennzeichen", 51, false, 0, false, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Fremdfertiger", 52, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("RahmenvertragsID", 53, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Rahmenvertragstext", 54, false, 0, true, false, false, false, false, false, false, true, typeof (string));
      tableInfo.AddColumn("RavPosId", 55, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Projektnummer", 56, false, 31, true, false, false, false, false, false, false, false, typeof (string));
      // Index 57 is the last one, so this table has 58 columns in total.
      tableInfo.AddColumn("Timestamp", 57, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDispostapelPositionenVerursacher with ten columns. The first six, ending with
    /// Mandant, all carry the sixth argument.
    /// </summary>
    public static ITableInfo GetInfoDispostapelPositionenVerursacher()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDispostapelPositionenVerursacher", true, true);
      // The column order matters here, because the six leading columns share the sixth flag and
      // Mandant sits last among them at index 5.
      tableInfo.AddColumn("Dispositionsart", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("DispoPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Verursachertyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("VerursacherID", 3, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("VerursacherSubID", 4, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof (short));
      tableInfo.AddColumn("ReferenzID", 6, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("ReferenzSubID", 7, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("MengeBasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof (Decimal));
      tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDMSDocumentLink with twelve columns. It is the only table in this class where
    /// no column has the sixth argument set.
    /// </summary>
    public static ITableInfo GetInfoDMSDocumentLink()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDMSDocumentLink", true, true);
      // Source is typed int, written as typeof(int) without the space used elsewhere. That spacing
      // has no effect on the result.
      tableInfo.AddColumn("Source", 0, false, 0, false, false, false, false, false, false, false, false, typeof(int));
      // Unlike every other Mandant column in this class, this one has the fifth argument true,
      // while the tenth is still true as usual.
      tableInfo.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof (short));
      // byte.MaxValue converts implicitly to int here, so the integer passed is 255, the same
      // value given explicitly with a cast in GetInfoDMSTrefferlisteSpalten.
      tableInfo.AddColumn("DmsID", 2, false, byte.MaxValue, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("IntKey1", 3, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("IntKey2", 4, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("IntKey3", 5, false, 0, true, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("VarCharKey1", 6, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("VarCharKey2", 7, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("VarCharKey3", 8, false, 100, true, false, false, false, false, false, false, false, typeof (string));
      // DMSDocumentId and IsPrintedDocument have the fifth argument false, unlike the key columns
      // around them. IsPrintedDocument is typed int.
      tableInfo.AddColumn("DMSDocumentId", 9, false, 100, false, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("IsPrintedDocument", 10, false, 0, false, false, false, false, false, false, false, false, typeof(int));
      tableInfo.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDMSTrefferlisteSpalten with eight columns. The sixth argument is set on the
    /// first five, from ErpArchivID through ErpName.
    /// </summary>
    public static ITableInfo GetInfoDMSTrefferlisteSpalten()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDMSTrefferlisteSpalten", true, true);
      // This table has no Mandant column, so none of its columns carries the tenth flag.
      tableInfo.AddColumn("ErpArchivID", 0, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("OLUser", 1, false, 128, false, true, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("DocumentTypeId", 2, false, 0, false, true, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("DMSID", 3, false, 50, false, true, false, false, false, false, false, false, typeof (string));
      // The (int) cast makes the byte-to-int conversion explicit. It passes the same 255 as the
      // implicit form used for DmsID.
      tableInfo.AddColumn("ErpName", 4, false, (int) byte.MaxValue, false, true, false, false, false, false, false, false, typeof (string));
      // ErpCaption shares ErpName's integer of 255 but has neither the fifth nor the sixth
      // argument set.
      tableInfo.AddColumn("ErpCaption", 5, false, (int) byte.MaxValue, false, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Position", 6, false, 0, false, false, false, false, false, false, false, false, typeof (int));
      tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Describes KHKDruckbelege with eight columns. The sixth argument is set on Typ and Druckbeleg
    /// only, and there is no Mandant column.
    /// </summary>
    public static ITableInfo GetInfoDruckbelege()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDruckbelege", true, true);
      // The same Typ/Druckbeleg leading pair is repeated in GetInfoDruckbelegeA and
      // GetInfoDruckbelegeD. Keep all three in step when changing any of them.
      tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckbeleg", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Report", 3, false, 64, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("PartnerId", 4, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("LoesungId", 5, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      // Option is the last data column before Timestamp at index 7, so this table has eight
      // columns.
      tableInfo.AddColumn("Option", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Registers exactly the same column list as GetInfoDruckbelege under the table name
    /// KHKDruckbelegeA. Only the name passed to TableInfo differs.
    /// </summary>
    public static ITableInfo GetInfoDruckbelegeA()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDruckbelegeA", true, true);
      tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckbeleg", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Report", 3, false, 64, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("PartnerId", 4, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("LoesungId", 5, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Option", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }

    /// <summary>
    /// Registers exactly the same column list as GetInfoDruckbelege under the table name
    /// KHKDruckbelegeD. A column change to one Druckbelege method has to be repeated here to keep
    /// the three descriptions identical.
    /// </summary>
    public static ITableInfo GetInfoDruckbelegeD()
    {
      ITableInfo tableInfo = (ITableInfo) new TableInfo("KHKDruckbelegeD", true, true);
      tableInfo.AddColumn("Typ", 0, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Druckbeleg", 1, false, 0, false, true, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Report", 3, false, 64, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("PartnerId", 4, false, 20, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("LoesungId", 5, false, 50, true, false, false, false, false, false, false, false, typeof (string));
      tableInfo.AddColumn("Option", 6, false, 0, true, false, false, false, false, false, false, false, typeof (short));
      tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof (byte[]));
      return tableInfo;
    }
  }
}

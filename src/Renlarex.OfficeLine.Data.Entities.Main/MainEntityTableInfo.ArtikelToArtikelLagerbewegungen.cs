/*
 * Builds the schema descriptions for seven article-related tables of the MAIN database, with one
 * static method per table. Each method creates a fresh TableInfo named after the physical table
 * and registers its columns one AddColumn call at a time, in ordinal order. It then returns that
 * instance as ITableInfo. Nothing is cached or shared between calls, so every call allocates a new
 * description. In every table the primary key columns come first, Mandant is one of them, and a
 * byte[] Timestamp column comes last.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    /// <summary>
    /// Provides table info for all entities within the MAIN database
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider, Renlarex.OfficeLine.Data.Schema.ITableInfoProvider
    {
    


    /// <summary>
    /// Obtains table info for entity KHKArtikel
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikel()
    {

      // The method name is the table name without its KHK prefix, so KHKArtikel becomes
      // GetInfoArtikel; every method in this class follows that pattern. Both boolean constructor
      // arguments are true in all seven methods here.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikel", true, true);
      // The key is Artikelnummer plus Mandant: these are the rows whose sixth argument is true,
      // matching the trailing primary key comments. Other columns in this file that hold an
      // article number also use width 31, including Ersatzartikelnummer below, so their widths
      // line up.
      i.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string)); // primary key
      // Mandant is a key column in all seven tables, and it is the only column whose tenth
      // argument is true. Code that looks for that flag therefore finds exactly one column per
      // table.
      i.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      // The fourth argument is the string length that the trailing comments restate, here 50.
      // Non-string columns and large-object text columns pass 0 instead.
      i.AddColumn("Bezeichnung1", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      i.AddColumn("Bezeichnung2", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      i.AddColumn("Matchcode", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      // Large-object text columns pass length 0 and set the twelfth argument to true. In this
      // table that group is Langtext, the three Dimensionstext columns, Memo, and LangtextHTML and
      // LangtextRTF near the end of the list.
      i.AddColumn("Langtext", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("Dimensionstext", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("DimensionstextHTML", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("DimensionstextRTF", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("Memo", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      // Artikelgruppe, Hauptartikelgruppe and Vaterartikelgruppe further down are each 15 wide,
      // the same width as the three group key columns of KHKArtikelgruppen.
      i.AddColumn("Artikelgruppe", 10, false, 15, true, false, false, false, false, false, false, false, typeof(string)); // 15 characters
      i.AddColumn("Ersatzartikelnummer", 11, false, 31, true, false, false, false, false, false, false, false, typeof(string)); // 31 characters
      i.AddColumn("Hersteller", 12, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("HArtikelnummer", 13, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      // Code columns like this one are short with length 0. Their fifth argument is true, as on
      // most non-key columns.
      i.AddColumn("Steuerklasse", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Erloescode", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Wareneingangscode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Wareneinsatzcode", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Warenbestandcode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("SachkontoVK", 19, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("SachkontoEK", 20, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("SachkontoWZ", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("SachkontoWB", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      // The Ist… flags, Lagerfuehrung, Lagerplatzzuordnung, Aktiv and similar short columns pass
      // false in the fifth argument, unlike the code columns beside them. Copying a neighbouring
      // row as a template for a new column carries that value along, so check it against the
      // column being added.
      i.AddColumn("IstEinmalartikel", 23, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstProvisionierbar", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Nachweispflicht", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Verkaufsmengeneinheit", 26, false, 5, true, false, false, false, false, false, false, false, typeof(string)); // 5 characters
      i.AddColumn("MengenberechnungVK", 27, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("DezimalstellenVK", 28, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      // Conversion factors and other quantities are decimal with length 0. In these calls only the
      // Type argument tells them apart from the short and int columns.
      i.AddColumn("UmrechnungsfaktorVK", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("VerpackungseinheitVK", 30, false, 5, true, false, false, false, false, false, false, false, typeof(string)); // 5 characters
      i.AddColumn("UmrechnungsfaktorVPVK", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("PreiseinheitVK", 32, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Basismengeneinheit", 33, false, 5, true, false, false, false, false, false, false, false, typeof(string)); // 5 characters
      i.AddColumn("DezimalstellenBasis", 34, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Lagermengeneinheit", 35, false, 5, true, false, false, false, false, false, false, false, typeof(string)); // 5 characters
      i.AddColumn("DezimalstellenLager", 36, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("UmrechnungsFaktorLME", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Lagerfuehrung", 38, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Lagerplatzzuordnung", 39, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Gewichtseinheit", 40, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("PreispflegeEK", 41, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstBestellartikel", 42, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstVerkaufsartikel", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Stuecklistentyp", 44, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstKundenkartei", 45, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstLieferantenkartei", 46, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstRabattfaehig", 47, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Gemeinkostenzuschlag", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Bezugskostenzuschlag", 49, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Gewinnzuschlag", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Bewertungssatz", 51, false, 5, true, false, false, false, false, false, false, false, typeof(string)); // 5 characters
      i.AddColumn("Kostenstelle", 52, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("Kostentraeger", 53, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("IstFavorit", 54, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstVorlage", 55, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Chargenpflicht", 56, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Warennummer", 57, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("Ursprungsregion", 58, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("Bestimmungsregion", 59, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("Rabattgruppe", 60, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("Laenge", 61, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Breite", 62, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Hoehe", 63, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // IntrastatMengeneinheit is 20 wide, while Verkaufsmengeneinheit, Basismengeneinheit and
      // Lagermengeneinheit above are 5 wide. Take a unit column's width from its own row, not from
      // a neighbour.
      i.AddColumn("IntrastatMengeneinheit", 64, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("UmrechnungsfaktorIntraME", 65, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("DezimalstellenIntraME", 66, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Hauptartikelgruppe", 67, false, 15, true, false, false, false, false, false, false, false, typeof(string)); // 15 characters
      i.AddColumn("Vaterartikelgruppe", 68, false, 15, true, false, false, false, false, false, false, false, typeof(string)); // 15 characters
      i.AddColumn("Grundpreiseinheit", 69, false, 5, true, false, false, false, false, false, false, false, typeof(string)); // 5 characters
      i.AddColumn("UmrechnungsfaktorGP", 70, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("GrundpreisBasis", 71, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // PlatzID is an ordinary int column here, but it is part of the primary key of
      // KHKArtikelLagerbewegungen at the end of this file.
      i.AddColumn("PlatzID", 72, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      i.AddColumn("Entnahmeverfahren", 73, false, 6, true, false, false, false, false, false, false, false, typeof(string)); // 6 characters
      i.AddColumn("Variante", 74, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("Inventurmethode", 75, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Aktiv", 76, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Artikelart", 77, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("RessourcenRef", 78, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      i.AddColumn("Zeichnungsnummer", 79, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      // GemeinkostenID is stored as a 4-character string, not as an int like PlatzID and
      // AuspraegungID elsewhere in this file.
      i.AddColumn("GemeinkostenID", 80, false, 4, true, false, false, false, false, false, false, false, typeof(string)); // 4 characters
      i.AddColumn("MinimaleLosgroesse", 81, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("MaximaleLosgroesse", 82, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("IstFertigungsartikel", 83, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstUnterbaugruppe", 84, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstErsatzteil", 85, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstVerschleissteil", 86, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // Schwundart is the only string column of length 1 in this file. Like Schwund next to it, it
      // passes false in the fifth argument.
      i.AddColumn("Schwundart", 87, false, 1, false, false, false, false, false, false, false, false, typeof(string)); // 1 character
      i.AddColumn("Schwund", 88, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("PKonfigIstKonfigArtikel", 89, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("PKonfigAnwendung", 90, false, 100, true, false, false, false, false, false, false, false, typeof(string)); // 100 characters
      i.AddColumn("IstFremdleistung", 91, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // KalkulationsLosgroesse passes false in the fifth argument, while MinimaleLosgroesse and
      // MaximaleLosgroesse above pass true, although all three are decimal.
      i.AddColumn("KalkulationsLosgroesse", 92, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Ursprungsland", 93, false, 10, true, false, false, false, false, false, false, false, typeof(string)); // 10 characters
      i.AddColumn("StatWertEingang", 94, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("StatWertVersendung", 95, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Eigenmasse", 96, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("StatVerfahren", 97, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("DezimalstellenPreis", 98, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Verbrauchsteuer", 99, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Besteuerungsart", 100, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("LangtextHTML", 101, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("LangtextRTF", 102, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("Herkunft", 103, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("IstSkontierfaehig", 104, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // Every table in this file ends with this byte[] Timestamp column: length 0, third and
      // eighth arguments true. The eighth argument is true on no other column. The third is true
      // elsewhere only for TempSelectKey. With ordinals 0 through 105, KHKArtikel describes 106
      // columns, and the ordinals run without gaps in call order.
      i.AddColumn("Timestamp", 105, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      // The caller gets the instance built above. Because each call builds a new one, changes made
      // to one returned description cannot reach the next.
      return i;
    }

    /// <summary>
    /// Obtains table info for entity KHKArtikelbewertungKEKHistorie
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikelbewertungKEKHistorie()
    {

      // The KEK and MEK history tables are built the same way except for the table name and the
      // decimal value column. Both key on Artikelnummer, AuspraegungID, Datum and Mandant, so each
      // combination of those four values can appear in only one row.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikelbewertungKEKHistorie", true, true);
      i.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string)); // primary key
      // AuspraegungID is an int key column here, in KHKArtikelKunden and in
      // KHKArtikelLagerbewegungen. KHKArtikel has no such column, so these tables have a finer key
      // than KHKArtikel.
      i.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int)); // primary key
      // Datum is a DateTime key column, so the history can hold many rows for one article and
      // AuspraegungID, one for each distinct Datum value.
      i.AddColumn("Datum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime)); // primary key
      i.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      // KalkulatorischerEK is the only non-key column apart from Timestamp. It passes true in the
      // fifth argument, unlike the four key columns.
      i.AddColumn("KalkulatorischerEK", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      return i;
    }

    /// <summary>
    /// Obtains table info for entity KHKArtikelbewertungMEKHistorie
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikelbewertungMEKHistorie()
    {

      // Matches GetInfoArtikelbewertungKEKHistorie column for column, apart from the table name
      // and MittlererEK at ordinal 4. A change to the shared key layout has to be made in both
      // methods to keep them aligned.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikelbewertungMEKHistorie", true, true);
      i.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string)); // primary key
      i.AddColumn("AuspraegungID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int)); // primary key
      i.AddColumn("Datum", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.DateTime)); // primary key
      i.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      i.AddColumn("MittlererEK", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      return i;
    }

    /// <summary>
    /// Obtains table info for entity KHKArtikelBezeichnung
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikelBezeichnung()
    {

      // One row per Artikelnummer, Sprache and Mandant holds the same text columns as KHKArtikel
      // at the same widths: 50 for the two Bezeichnung columns and large-object storage for the
      // six long-text columns.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikelBezeichnung", true, true);
      i.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string)); // primary key
      // Sprache is a 10-wide string key column. Together with Artikelnummer and Mandant it forms
      // the three-part key of this table.
      i.AddColumn("Sprache", 1, false, 10, false, true, false, false, false, false, false, false, typeof(string)); // primary key, 10 characters
      i.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      i.AddColumn("Bezeichnung1", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      i.AddColumn("Bezeichnung2", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      i.AddColumn("Dimensionstext", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("DimensionstextHTML", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("DimensionstextRTF", 7, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      // Langtext comes after the three Dimensionstext columns here, while KHKArtikel lists it
      // before them. Each table's ordinals follow its own call order, so the same column name can
      // have a different ordinal in each table.
      i.AddColumn("Langtext", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("LangtextHTML", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("LangtextRTF", 10, false, 0, true, false, false, false, false, false, false, true, typeof(string)); // can store large objects
      i.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      return i;
    }

    /// <summary>
    /// Obtains table info for entity KHKArtikelgruppen
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikelgruppen()
    {

      // KHKArtikelgruppen is the only table in this file without an Artikelnummer column. Its key
      // is Mandant plus the three 15-wide group columns, with Mandant at ordinal 0 rather than
      // after the other key columns.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikelgruppen", true, true);
      i.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      i.AddColumn("Hauptartikelgruppe", 1, false, 15, false, true, false, false, false, false, false, false, typeof(string)); // primary key, 15 characters
      i.AddColumn("Artikelgruppe", 2, false, 15, false, true, false, false, false, false, false, false, typeof(string)); // primary key, 15 characters
      i.AddColumn("VaterArtikelgruppe", 3, false, 15, false, true, false, false, false, false, false, false, typeof(string)); // primary key, 15 characters
      i.AddColumn("Bezeichnung", 4, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      i.AddColumn("Gruppenebene", 5, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("HatUntergruppen", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      i.AddColumn("Lieferant", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string)); // 20 characters
      // TempSelectKey is the only column whose eleventh argument is true. Apart from Timestamp, it
      // is also the only one whose third argument is true. It is an int with length 0.
      i.AddColumn("TempSelectKey", 8, true, 0, false, false, false, false, false, false, true, false, typeof(int));
      i.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      return i;
    }

    /// <summary>
    /// Obtains table info for entity KHKArtikelKunden
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikelKunden()
    {

      // The key is Kunde, Artikelnummer, Mandant and AuspraegungID, in that order. The same
      // Artikelnummer can therefore carry different Referenznummer, Bezeichnung, Einzelpreis and
      // Rabattsatz values for each Kunde and AuspraegungID.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikelKunden", true, true);
      i.AddColumn("Kunde", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string)); // primary key, 20 characters
      i.AddColumn("Artikelnummer", 1, false, 31, false, true, false, false, false, false, false, false, typeof(string)); // primary key
      i.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      i.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int)); // primary key
      i.AddColumn("Referenznummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string)); // 31 characters
      i.AddColumn("Bezeichnung1", 5, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      i.AddColumn("Bezeichnung2", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string)); // 50 characters
      // Einzelpreis and Rabattsatz are decimal with length 0, and they pass true in the fifth
      // argument like the text columns above them.
      i.AddColumn("Einzelpreis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Rabattsatz", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      i.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      return i;
    }

    /// <summary>
    /// Obtains table info for entity KHKArtikelLagerbewegungen
    /// </summary>
    /// <returns>
    /// the ITableInfo instance describing active entity
    /// </returns>
    public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoArtikelLagerbewegungen()
    {

      // Apart from Timestamp, every column here is part of the primary key. Each row therefore
      // holds nothing but a distinct combination of Artikelnummer, PlatzID, LetzteBewegung,
      // AuspraegungID and Mandant.
      Renlarex.OfficeLine.Data.Schema.TableInfo i = new Renlarex.OfficeLine.Data.Schema.TableInfo("KHKArtikelLagerbewegungen", true, true);
      i.AddColumn("Artikelnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string)); // primary key
      i.AddColumn("PlatzID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int)); // primary key
      // DateTime resolves through the using System directive at the top. The two history tables
      // write System.DateTime in full, which is the same type.
      i.AddColumn("LetzteBewegung", 2, false, 0, false, true, false, false, false, false, false, false, typeof(DateTime)); // primary key
      i.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int)); // primary key
      // Mandant is at ordinal 4 here but at 0 to 3 in the other tables, so a lookup for it has to
      // use the column name or that table's own ordinal.
      i.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short)); // primary key
      i.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); // special 
      // Returns the new instance. Like the other six methods, this one rebuilds the description
      // from scratch on every call.
      return i;
    }
    }
}

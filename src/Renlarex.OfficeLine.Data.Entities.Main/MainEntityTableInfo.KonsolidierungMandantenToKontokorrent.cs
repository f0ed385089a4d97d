/*
 * Builds schema descriptions for six database tables, one static method per table, each returning
 * a new TableInfo filled by a fixed sequence of AddColumn calls. The methods share no state and
 * none calls another, so they can be called alone and in any order. Every call creates a fresh
 * object, so a caller that changes the returned description does not affect what other callers
 * get. Within each method the ordinal argument counts up from zero in call order with no gaps, and
 * a byte[] column named Timestamp is always added last.
 */
namespace Renlarex.OfficeLine.Data.Entities.Main
{
  using System;
  using Renlarex.OfficeLine.Data.Schema;
  
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
  {
    #region GetInfoXXX-Methods
    /// <summary>
    /// Describes a table of twelve columns with ordinals 0 to 11. The first three calls are the
    /// only ones here that pass true as the sixth argument, and each of them passes false as the
    /// fifth; the next method repeats these same three column names inside its own block of such
    /// columns.
    /// </summary>
    public static ITableInfo GetInfoKonsolidierungMandanten()
    {
      // All six methods construct their TableInfo with the same two true flags after the name, so
      // only the table name differs between the constructor calls.
      ITableInfo info = new TableInfo("ELBELORKonsolidierungMandanten", true, true);
      info.AddColumn("QuelleName", 0, false, 255, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("QuelleMandant", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      // In each of the six methods, the Mandant column is the only one given true as the tenth
      // argument; it is also always among the columns with the sixth argument true.
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      info.AddColumn("QuelleMandantBezeichnung", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      // Unlike the columns around it, this short passes false for both the fifth and the sixth
      // arguments.
      info.AddColumn("QuelleNTUser", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("QuelleUser", 5, false, 128, true, false, false, false, false, false, false, false, typeof(string));
      // Across all six tables, this column and Memo in the memo table are the only string columns
      // given a length of 0, and the only columns of any type given true as the twelfth argument.
      info.AddColumn("QuellePWD", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      info.AddColumn("QuotaleBeteiligung", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("PresetAnlagen", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Auswertungskreis", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("QuelleAuswertungskreisBezeichnung", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      // Every Timestamp column in this class has this exact argument pattern, and these are the
      // only columns that pass true as the third or the eighth argument.
      info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

      return info;
    }

    /// <summary>
    /// Describes an eight-column table whose first five columns carry the sixth-argument flag.
    /// QuelleName, QuelleMandant and Mandant reappear from the previous table but at different
    /// ordinals (1, 2 and 4 instead of 0, 1 and 2), so ordinals are per table and cannot be copied
    /// across methods.
    /// </summary>
    public static ITableInfo GetInfoKonsolidierungMandantenUms()
    {
      ITableInfo info = new TableInfo("ELBELORKonsolidierungMandantenUms", true, true);
      info.AddColumn("QuelleKto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("QuelleName", 1, false, 255, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("QuelleMandant", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("KtoTyp", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      info.AddColumn("QuelleKtoBez", 5, false, 90, true, false, false, false, false, false, false, false, typeof(string));
      // Here Kto passes true as the fifth argument and false as the sixth, while every other table
      // with a Kto column in this class puts it in the sixth-argument block.
      info.AddColumn("Kto", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

      return info;
    }
    /// <summary>
    /// Describes a 21-column table with ordinals 0 to 20. Its five flagged columns are Jahr,
    /// KtoTyp, Kto, Journal and Mandant, followed by a group of value columns, a mirrored Tmp
    /// group, one extra short column and the Timestamp.
    /// </summary>
    public static ITableInfo GetInfoKontendruck()
    {
      ITableInfo info = new TableInfo("ELBELORKontendruck", true, true);
      info.AddColumn("Jahr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("KtoTyp", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Kto", 2, false, 20, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Journal", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      info.AddColumn("Seite", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      // The six decimal columns from here to ordinal 11 come in Ew and Fw pairs for Soll, Haben
      // and Saldovortrag; the same three pairs appear in the same order in the Kontenumsatz table.
      info.AddColumn("SollEw", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("SollFw", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("HabenEw", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("HabenFw", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("SaldovortragEw", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("SaldovortragFw", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // Ordinals 12 to 18 repeat the names of ordinals 5 to 11 with a Tmp prefix, in the same
      // order, with the same types and the same flags; a change to one group alone ends that
      // one-to-one match.
      info.AddColumn("TmpSeite", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("TmpSollEw", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("TmpSollFw", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("TmpHabenEw", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("TmpHabenFw", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("TmpSaldovortragEw", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("TmpSaldovortragFw", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      // TmpGedruckt has no counterpart among the earlier columns, and unlike the other Tmp columns
      // it passes false as the fifth argument.
      info.AddColumn("TmpGedruckt", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

      return info;
    }
    /// <summary>
    /// Describes a sixteen-column table whose first eight columns carry the sixth-argument flag.
    /// Jahr sits just after that block at ordinal 8, whereas Kontendruck and the memo table put
    /// Jahr inside theirs.
    /// </summary>
    public static ITableInfo GetInfoKontenumsatz()
    {
      ITableInfo info = new TableInfo("KHKKontenumsatz", true, true);
      info.AddColumn("Kto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
      // WKz has length 3 here, the same as in Kontokorrent, where it passes false for both the
      // fifth and the sixth arguments.
      info.AddColumn("WKz", 2, false, 3, false, true, false, false, false, false, false, false, typeof(string));
      // Anlagenbuchung and Planung are shorts inside the flagged block; Planung is flagged in the
      // memo table as well.
      info.AddColumn("Anlagenbuchung", 3, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Planung", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("KtoTyp", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      info.AddColumn("Journal", 7, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      // From here to Timestamp every column passes true as the fifth argument, and none passes
      // true as the sixth.
      info.AddColumn("Jahr", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("SollEw", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("SollFw", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("HabenEw", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("HabenFw", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("SaldovortragEw", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("SaldovortragFw", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

      return info;
    }
    /// <summary>
    /// Describes a seven-column table whose first five columns, Kto, Planung, Jahr, Mandant and
    /// Journal, carry the sixth-argument flag. The single non-flagged data column is Memo.
    /// </summary>
    public static ITableInfo GetInfoKontenumsatzMemo()
    {
      ITableInfo info = new TableInfo("ELBELORKontenumsatzMemo", true, true);
      info.AddColumn("Kto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Planung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Jahr", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      info.AddColumn("Journal", 4, false, 0, false, true, false, false, false, false, false, false, typeof(short));
      // Besides the zero length and twelfth-argument flag it shares with QuellePWD, Memo passes
      // true as the fifth argument, as QuellePWD does.
      info.AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
      info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

      return info;
    }
    /// <summary>
    /// Describes the widest table here: 88 columns with ordinals 0 to 87. Only Kto at 0 and Mandant
    /// at 2 pass true as the sixth argument, with KtoArt between them unflagged, so the flagged
    /// columns of a table need not be contiguous.
    /// </summary>
    public static ITableInfo GetInfoKontokorrent()
    {
      ITableInfo info = new TableInfo("KHKKontokorrent", true, true);
      info.AddColumn("Kto", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
      info.AddColumn("KtoArt", 1, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
      // KtoTyp passes false as the sixth argument here, while Kontendruck, Kontenumsatz and the
      // Ums table all include KtoTyp in their flagged block.
      info.AddColumn("KtoTyp", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      // Apart from Kto, Mandant and Timestamp, Matchcode and WKz are the only string columns in
      // this method that pass false as the fifth argument; every other column with that argument
      // false is a short.
      info.AddColumn("Matchcode", 4, false, 50, false, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Adresse", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("StandardAdresse", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("WKz", 7, false, 3, false, false, false, false, false, false, false, false, typeof(string));
      // Sammelkto and Besteuerung are among the fourteen shorts in this method that pass false as
      // the fifth argument; the shorts KtoTyp, Mahnwesen, Zahlungsverkehr, Erloescode, AwvBelegart
      // and AwvKapitelnummer pass true instead.
      info.AddColumn("Sammelkto", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Bebuchbarkeit", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("Besteuerung", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("EULand", 11, false, 2, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("EUUStID", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("EUDreiecksgeschaeft", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Zahlungskond", 14, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Inkassoart", 15, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Nettobedingung", 16, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Skontobedingung1", 17, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Skontobedingung2", 18, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Skontoprozent1", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("Skontoprozent2", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("Kreditlimit", 21, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("Gruppe", 22, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Vertreter", 23, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Mahnwesen", 24, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Zahlungsverkehr", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Zahlungsavis", 26, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // LetzteMahnung, LetzterUmsatz and AntwortDatum are the only DateTime columns in this class;
      // each has length 0 and passes true as the fifth argument.
      info.AddColumn("LetzteMahnung", 27, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      info.AddColumn("Zahlungsmoral", 28, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Liefermoral", 29, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("GegenKto", 30, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Kostenstelle", 31, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Kostentraeger", 32, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Tour", 33, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Rechnungsempfaenger", 34, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Rechnungskreis", 35, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("LetzterUmsatz", 36, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      info.AddColumn("Formularvariante", 37, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("IstGesperrt", 38, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Auswertungskennzeichen", 39, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Preisliste", 40, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("Rabattliste", 41, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("Erloescode", 42, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Provisionsfaehig", 43, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Preiskennzeichen", 44, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      // Rabattsatz joins Skontoprozent1, Skontoprozent2 and Kreditlimit as the four decimal
      // columns of this table, all with length 0 and the fifth argument true.
      info.AddColumn("Rabattsatz", 45, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
      info.AddColumn("Referenznummer", 46, false, 80, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Versand", 47, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Lieferbedingung", 48, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Verkehrszweig", 49, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Geschaeftsart", 50, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Rabattgruppe", 51, false, 10, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("ABCKlasse", 52, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Teillieferungen", 53, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("DataNormLiefKuerzel", 54, false, 5, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Aktiv", 55, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("KundenSteuerNr", 56, false, 20, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("ZessionarID", 57, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      info.AddColumn("TransferSchemaID", 58, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      // The Awv group runs from ordinal 59 to 65; the first two are shorts with the fifth argument
      // false, and the rest pass true.
      info.AddColumn("AwvMeldungTeilnahme", 59, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("AwvMeldeformularOeffnen", 60, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("AwvBelegart", 61, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("AwvKennzahl", 62, false, 3, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AwvKapitelnummer", 63, false, 0, true, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("AwvWarenbezeichnung", 64, false, 140, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AwvLand", 65, false, 2, true, false, false, false, false, false, false, false, typeof(string));
      // The WS group at ordinals 66 to 71 has two shorts with the fifth argument false, placed
      // between string columns of lengths 255, 36, 50 and 255.
      info.AddColumn("WSKdNr", 66, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("WSGuid", 67, false, 36, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("WSIstNeukunde", 68, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("WSIstGeaendert", 69, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("WSName", 70, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("WSEmail", 71, false, 255, true, false, false, false, false, false, false, false, typeof(string));
      // EigeneUStId and AngefragteUStId both have length 15, the same as EUUStID at ordinal 12.
      info.AddColumn("EigeneUStId", 72, false, 15, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AngefragteUStId", 73, false, 15, true, false, false, false, false, false, false, false, typeof(string));
      // The Pruef columns at ordinals 74 to 77 have lengths 50, 64, 24 and 40.
      info.AddColumn("PruefName", 74, false, 50, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("PruefStrasse", 75, false, 64, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("PruefPlz", 76, false, 24, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("PruefOrt", 77, false, 40, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AntwortDatum", 78, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
      info.AddColumn("AntwortCode", 79, false, 0, true, false, false, false, false, false, false, false, typeof(int));
      // AntwortUStId through Bestaetigung (ordinals 80 to 85) are all strings of length 1, unlike
      // the longer Pruef columns that share their name endings.
      info.AddColumn("AntwortUStId", 80, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AntwortName", 81, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AntwortStrasse", 82, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AntwortPlz", 83, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("AntwortOrt", 84, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      info.AddColumn("Bestaetigung", 85, false, 1, true, false, false, false, false, false, false, false, typeof(string));
      // ZUGFeRD is the last data column; a new column placed after it must take ordinal 87 and
      // move Timestamp to 88 to keep the sequence without gaps.
      info.AddColumn("ZUGFeRD", 86, false, 0, false, false, false, false, false, false, false, false, typeof(short));
      info.AddColumn("Timestamp", 87, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

      // The description goes back with all 88 columns registered in ordinal order.
      return info;
    }

    #endregion GetInfoXXX-Methods
  }
}

/*
 * Builds the column layout of each table in this group, one static method per table, each
 * returning a freshly created TableInfo, so callers never share one instance. Every method creates
 * the TableInfo with the table name and two true flags, adds the columns in order with consecutive
 * indexes from 0, and returns it. The methods share no state and need no particular call order.
 * The grouped statistics tables repeat the name, length and type of the matching detail-table
 * columns, for example Artikel with 31 and Lieferant with 20, so their layouts stay aligned.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main {
  public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider {
    #region OfficeLine.Data.Entities.Main.StaffelrabattDetails;
    /// <summary>
    /// Describes KHKStaffelrabattDetails as five columns. RabattID, AbWert and Mandant take the
    /// sixth-argument flag, while Rabattsatz takes the fifth-argument flag instead. Across this
    /// file the two flags are never both true, so a column carries one or the other or, as with
    /// Timestamp, neither.
    /// </summary>
    public static ITableInfo GetInfoStaffelrabattDetails() {
      TableInfo info = new TableInfo("KHKStaffelrabattDetails", true, true);
      // The second argument is the column index and must follow the call order: 0 here, then 1, 2
      // and so on. Inserting a column means renumbering every later call in the same method.
      info.AddColumn("RabattID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("AbWert", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Decimal));
      // The tenth argument is true only on Mandant columns throughout this file. Every table below
      // except KHKSteuerklassen adds a Mandant column of type Int16 with this flag.
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Rabattsatz", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      // The Timestamp column closes every table in this file with the same arguments. The third
      // and eighth flags are true, the length is 0, and the type is Byte[]; the eighth flag is set
      // on no other column here.
      info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StapeldruckInfo;
    /// <summary>
    /// Describes KHKStapeldruckInfo. Stapelkennung, Mandant, BelID and Typ carry the sixth-argument
    /// flag, Stapeldatum carries the fifth, and MitSumme carries neither.
    /// </summary>
    public static ITableInfo GetInfoStapeldruckInfo() {
      TableInfo info = new TableInfo("KHKStapeldruckInfo", true, true);
      // The fourth argument is the length. It is non-zero only on String columns, here 50 for
      // Stapelkennung, and every non-string column in this file passes 0.
      info.AddColumn("Stapelkennung", 0, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Stapeldatum", 1, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("BelID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Typ", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
      // MitSumme is one of the few non-Timestamp columns in this file where both the fifth and
      // sixth arguments are false; EUDreiecksgeschaeft in KHKSteuerjournal is the other.
      info.AddColumn("MitSumme", 5, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
      info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatEK;
    /// <summary>
    /// Describes KHKStatEK, which holds per-position purchase rows. Only BelPosId and Mandant carry
    /// the sixth-argument flag. Period, article, supplier, group and amount columns all carry the
    /// fifth-argument flag instead.
    /// </summary>
    public static ITableInfo GetInfoStatEK() {
      TableInfo info = new TableInfo("KHKStatEK", true, true);
      info.AddColumn("BelPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Periode", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
      // Artikel has length 31 here and in KHKStatEKArtikel, and Artikelgruppe has 15 in both this
      // table and the group tables. A change to one length leaves the related tables out of step
      // unless it is repeated there.
      info.AddColumn("Artikel", 3, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Lieferant", 5, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Artikelgruppe", 6, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Lieferantengruppe", 7, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      // Hauptartikelgruppe and Vaterartikelgruppe take the fifth-argument flag here. In
      // KHKStatEKArtikelgruppen the same two columns take the sixth-argument flag.
      info.AddColumn("Hauptartikelgruppe", 10, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Vaterartikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatEkArtikel;
    /// <summary>
    /// Describes KHKStatEKArtikel. Artikel, Periode, Mandant and AuspraegungID all carry the
    /// sixth-argument flag, while the Menge and Umsatz amounts carry the fifth.
    /// </summary>
    public static ITableInfo GetInfoStatEKArtikel() {
      TableInfo info = new TableInfo("KHKStatEKArtikel", true, true);
      // Unlike in KHKStatEK, Artikel here comes first with the sixth-argument flag set rather than
      // the fifth, while keeping the same length of 31 and type String.
      info.AddColumn("Artikel", 0, false, 31, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatEkArtikelgruppen;
    /// <summary>
    /// Describes KHKStatEKArtikelgruppen. Five columns take the sixth-argument flag: Artikelgruppe,
    /// Periode, Mandant, Hauptartikelgruppe and Vaterartikelgruppe. Only Menge and Umsatz take the
    /// fifth.
    /// </summary>
    public static ITableInfo GetInfoStatEKArtikelgruppen() {
      TableInfo info = new TableInfo("KHKStatEKArtikelgruppen", true, true);
      info.AddColumn("Artikelgruppe", 0, false, 15, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      // Although listed after the amounts, Hauptartikelgruppe at index 5 and Vaterartikelgruppe at
      // index 6 carry the sixth-argument flag like the first three columns. Their indexes still
      // follow call order, not flag grouping.
      info.AddColumn("Hauptartikelgruppe", 5, false, 15, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Vaterartikelgruppe", 6, false, 15, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatEkLieferanten;
    /// <summary>
    /// Describes KHKStatEKLieferanten. Lieferant of length 20, Periode and Mandant carry the
    /// sixth-argument flag, and Menge and Umsatz carry the fifth.
    /// </summary>
    public static ITableInfo GetInfoStatEKLieferanten() {
      TableInfo info = new TableInfo("KHKStatEKLieferanten", true, true);
      info.AddColumn("Lieferant", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatEkLieferantenGruppen;
    /// <summary>
    /// Describes KHKStatEKLieferantenGruppen. Lieferantengruppe has length 10, the same length it
    /// has in KHKStatEK. Periode and Mandant also carry the sixth-argument flag.
    /// </summary>
    public static ITableInfo GetInfoStatEKLieferantenGruppen() {
      TableInfo info = new TableInfo("KHKStatEKLieferantenGruppen", true, true);
      info.AddColumn("Lieferantengruppe", 0, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatLagerwert;
    /// <summary>
    /// Describes KHKStatLagerwert, the smallest table here, with four columns. Periode and Mandant
    /// carry the sixth-argument flag, Lagerwert the fifth, and Timestamp sits at index 3.
    /// </summary>
    public static ITableInfo GetInfoStatLagerwert() {
      TableInfo info = new TableInfo("KHKStatLagerwert", true, true);
      info.AddColumn("Periode", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Lagerwert", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatVK;
    /// <summary>
    /// Describes KHKStatVK, which holds per-position sales rows. BelPosId, BelPosStId and Mandant
    /// carry the sixth-argument flag, and the remaining data columns carry the fifth. It differs
    /// from KHKStatEK by adding BelPosStId, Kunde, Vertreter, Kundengruppe and the Roherloes
    /// amount.
    /// </summary>
    public static ITableInfo GetInfoStatVK() {
      TableInfo info = new TableInfo("KHKStatVK", true, true);
      info.AddColumn("BelPosId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      // BelPosStId sits at index 1, which pushes Mandant to 2 and every later column one place
      // further than in KHKStatEK. Its final Timestamp therefore lands at index 15.
      info.AddColumn("BelPosStId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Periode", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Artikel", 4, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Kunde", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Vertreter", 7, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Artikelgruppe", 8, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Kundengruppe", 9, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      // Roherloes appears only in the sales tables and is a Decimal with the fifth-argument flag
      // like Menge and Umsatz. KHKStatVKArtikel, KHKStatVKArtikelGruppen, KHKStatVKKunden,
      // KHKStatVKKundenGruppen and KHKStatVKVertreter each repeat it.
      info.AddColumn("Roherloes", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Hauptartikelgruppe", 13, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Vaterartikelgruppe", 14, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatVkArtikel;
    /// <summary>
    /// Describes KHKStatVKArtikel. It mirrors KHKStatEKArtikel column for column, with Roherloes
    /// added at index 6 and Timestamp moved to index 7.
    /// </summary>
    public static ITableInfo GetInfoStatVKArtikel() {
      TableInfo info = new TableInfo("KHKStatVKArtikel", true, true);
      info.AddColumn("Artikel", 0, false, 31, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Roherloes", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;
    #region OfficeLine.Data.Entities.Main.StatVkArtikelGruppen;
    /// <summary>
    /// Describes KHKStatVKArtikelGruppen. As in the purchase counterpart, Hauptartikelgruppe and
    /// Vaterartikelgruppe carry the sixth-argument flag, and the added Roherloes shifts them to
    /// indexes 6 and 7.
    /// </summary>
    public static ITableInfo GetInfoStatVKArtikelGruppen() {
      TableInfo info = new TableInfo("KHKStatVKArtikelGruppen", true, true);
      info.AddColumn("Artikelgruppe", 0, false, 15, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Roherloes", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Hauptartikelgruppe", 6, false, 15, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Vaterartikelgruppe", 7, false, 15, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;
    #region OfficeLine.Data.Entities.Main.StatVkKunden;
    /// <summary>
    /// Describes KHKStatVKKunden. Kunde has length 20, matching Kunde in KHKStatVK, and together
    /// with Periode and Mandant it carries the sixth-argument flag.
    /// </summary>
    public static ITableInfo GetInfoStatVKKunden() {
      TableInfo info = new TableInfo("KHKStatVKKunden", true, true);
      info.AddColumn("Kunde", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Roherloes", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatVkKundenGruppen;
    /// <summary>
    /// Describes KHKStatVKKundenGruppen. Kundengruppe has length 10, the same as in KHKStatVK,
    /// followed by Periode and Mandant with the sixth-argument flag and three Decimal amounts.
    /// </summary>
    public static ITableInfo GetInfoStatVKKundenGruppen() {
      TableInfo info = new TableInfo("KHKStatVKKundenGruppen", true, true);
      info.AddColumn("Kundengruppe", 0, false, 10, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Roherloes", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.StatVkVertreter;
    /// <summary>
    /// Describes KHKStatVKVertreter. Vertreter has length 20, as in KHKStatVK, and the column
    /// layout is otherwise the same as KHKStatVKKunden.
    /// </summary>
    public static ITableInfo GetInfoStatVKVertreter() {
      TableInfo info = new TableInfo("KHKStatVKVertreter", true, true);
      info.AddColumn("Vertreter", 0, false, 20, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Periode", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Umsatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Roherloes", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.Steuerjournal;
    /// <summary>
    /// Describes KHKSteuerjournal, whose flag pattern differs from the other tables. ID is the only
    /// column carrying the sixth-argument flag, and Mandant carries the fifth.
    /// </summary>
    public static ITableInfo GetInfoSteuerjournal() {
      TableInfo info = new TableInfo("KHKSteuerjournal", true, true);
      // ID is the only column in this file with the eleventh argument true and, apart from the
      // Timestamp columns, the only one with the third argument true.
      info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(System.Int32));
      // Mandant here keeps the tenth-argument flag it has everywhere, but swaps the sixth-argument
      // flag for the fifth; this combination appears nowhere else in the file.
      info.AddColumn("Mandant", 1, false, 0, true, false, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Tan", 2, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
      // Short string lengths follow the same rule as longer ones, so Steuerart is declared with
      // length 1, WKz with 3 and EULand with 2.
      info.AddColumn("Steuerart", 3, false, 1, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Steuercode", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
      info.AddColumn("Periode", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Kto", 6, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("WKz", 7, false, 3, true, false, false, false, false, false, false, false, typeof(System.String));
      // The amounts come in pairs, UmsatzEw with UmsatzFw and SteuerEw with SteuerFw. Each is a
      // Decimal with the fifth-argument flag and a zero length.
      info.AddColumn("UmsatzEw", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("UmsatzFw", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("SteuerEw", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("SteuerFw", 11, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("EULand", 12, false, 2, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("EUUStID", 13, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
      // EUDreiecksgeschaeft, like MitSumme in KHKStapeldruckInfo, has neither the fifth nor the
      // sixth argument true. It is stored as Int16.
      info.AddColumn("EUDreiecksgeschaeft", 14, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
      info.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.Steuerklassen;
    /// <summary>
    /// Describes KHKSteuerklassen, the only table in this file without a Mandant column.
    /// Steuerklasse and Land carry the sixth-argument flag, and Bezeichnung, Lieferung and Erwerb
    /// carry the fifth.
    /// </summary>
    public static ITableInfo GetInfoSteuerklassen() {
      TableInfo info = new TableInfo("KHKSteuerklassen", true, true);
      info.AddColumn("Steuerklasse", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
      // Land is a String of length 4 with the sixth-argument flag. Together with Steuerklasse it
      // forms the set of sixth-flag columns for this table.
      info.AddColumn("Land", 1, false, 4, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Lieferung", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
      info.AddColumn("Erwerb", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
      info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;

    #region OfficeLine.Data.Entities.Main.Steuermeldung;
    /// <summary>
    /// Describes KHKSteuermeldung. Periode, Kennziffer of length 4 and Mandant carry the
    /// sixth-argument flag. Eight Decimal amounts with the fifth-argument flag follow, and
    /// Timestamp ends the layout at index 11.
    /// </summary>
    public static ITableInfo GetInfoSteuermeldung() {
      TableInfo info = new TableInfo("KHKSteuermeldung", true, true);
      info.AddColumn("Periode", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
      info.AddColumn("Kennziffer", 1, false, 4, false, true, false, false, false, false, false, false, typeof(System.String));
      info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
      info.AddColumn("Betrag", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      // Each amount column is followed directly by a Gedruckt counterpart with identical
      // arguments, so Betrag at 3 pairs with BetragGedruckt at 4 and SteuerSchmaelerung at 9 pairs
      // with SteuerSchmaelerungGedruckt at 10. Adding an amount in the middle means renumbering
      // every pair after it.
      info.AddColumn("BetragGedruckt", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Schmaelerung", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("SchmaelerungGedruckt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Steuer", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("SteuerGedruckt", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("SteuerSchmaelerung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("SteuerSchmaelerungGedruckt", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
      info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(System.Byte[]));
      return info;
    }
    #endregion;
  }
}

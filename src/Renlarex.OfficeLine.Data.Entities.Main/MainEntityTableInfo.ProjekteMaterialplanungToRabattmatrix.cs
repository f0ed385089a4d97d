/*
 * Builds in-memory schema descriptions for ten tables; each table has its own public static
 * method. Every method creates a new TableInfo from the table name and two true flags, then adds
 * the columns one by one and returns the object. The methods share no state, so they can be called
 * in any order and as often as needed. Across all ten, the second argument of AddColumn counts up
 * from zero in call order. The last column is always a byte[] Timestamp with the third and eighth
 * arguments set.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
   public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
   {
      #region Own tables
      /// <summary>
      /// Describes twenty-eight columns, indexed 0 to 27. The first three entries set the sixth
      /// argument, and ID also sets the ninth. Everything after them, except Timestamp, is
      /// described the same way.
      /// </summary>
      public static ITableInfo GetInfoProjekteMaterialplanung()
      {
         // The two flags after the table name are true for every table here, so a new table
         // described like these would normally pass the same pair.
         ITableInfo ti = new TableInfo("ELBELORProjekteMaterialplanung", true, true);
         // The fourth argument is a size: 31 here, and the same in every other Projektnummer entry
         // in this file. Decimal, int, short, DateTime and byte[] columns always pass 0.
         ti.AddColumn("Projektnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
         // The second argument is the column's position. Inserting a column in the middle means
         // renumbering every later entry to keep the zero-based sequence unbroken.
         ti.AddColumn("ID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
         // Every Mandant entry in the file is a short with the tenth argument set. Here it also
         // sets the sixth, like the Projektnummer and ID entries above it.
         ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         // The three group columns pass false as the fifth argument. Artikelnummer and every later
         // non-Timestamp column in this table pass true.
         ti.AddColumn("Artikelgruppe", 3, false, 15, false, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Hauptartikelgruppe", 4, false, 15, false, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Vaterartikelgruppe", 5, false, 15, false, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Artikelnummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("AuspraegungID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         ti.AddColumn("MengeLager", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("PlanEinzelpreisEK", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("PlanEinzelpreisVK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("PlanGesamtpreisEK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("PlanGesamtpreisVK", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("SollEinzelpreisEK", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("SollEinzelpreisVK", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("SollGesamtpreisEK", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("SollGesamtpreisVK", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         // The editor columns (…Von) take size 128, like the creator and editor columns in the
         // time-tracking table. Their matching …Am columns are DateTime with size 0.
         ti.AddColumn("PlanBearbeitetVon", 17, false, 128, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("PlanBearbeitetAm", 18, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("SollBearbeitetVon", 19, false, 128, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("SollBearbeitetAm", 20, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("Bedarfstermin", 21, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("DispoStapel", 22, false, 10, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("DispoPosID", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         ti.AddColumn("DispoErstelltAm", 24, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("DispoErstelltVon", 25, false, 128, true, false, false, false, false, false, false, false, typeof(string));
         // Memo passes 0 as its size even though it is a string. It is the only kind of column
         // that sets the twelfth argument; every Memo entry in the file is described this way.
         ti.AddColumn("Memo", 26, false, 0, true, false, false, false, false, false, false, true, typeof(string));
         // With twenty-eight entries, Timestamp is at index 27. Adding a column before it means
         // raising this index too.
         ti.AddColumn("Timestamp", 27, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Describes a four-column table. Its first three columns set the sixth argument, and its
      /// fourth column is Timestamp.
      /// </summary>
      public static ITableInfo GetInfoProjekteMitarbeiter()
      {
         ITableInfo ti = new TableInfo("ELBELORProjekteMitarbeiter", true, true);
         // Mitarbeiternummer uses size 20 here, in the Schritte mapping table and in the
         // time-tracking table.
         ti.AddColumn("Projektnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Mitarbeiternummer", 1, false, 20, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Describes twenty-four columns, indexed 0 to 23. As in the material table, Projektnummer,
      /// ID and Mandant set the sixth argument, and ID also sets the ninth.
      /// </summary>
      public static ITableInfo GetInfoProjekteSchritte()
      {
         ITableInfo ti = new TableInfo("ELBELORProjekteSchritte", true, true);
         ti.AddColumn("Projektnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("ID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
         ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("Position", 3, false, 0, true, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("PositionExtern", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
         // Schritt passes false as the fifth argument, unlike the Bezeichnung and
         // Mitarbeitergruppe strings around it. Berechnungsart, Status and IstBebuchbar below also
         // pass false.
         ti.AddColumn("Schritt", 5, false, 10, false, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Bezeichnung", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Mitarbeitergruppe", 7, false, 10, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Planstunden", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("Sollstunden", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("StundensatzEK", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("StundensatzVK", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         // The six …Termin columns come as Plan, Soll and Ist pairs of start and end. All are
         // DateTime and pass true as the fifth argument.
         ti.AddColumn("PlanStartTermin", 12, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("PlanEndeTermin", 13, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("SollStartTermin", 14, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("SollEndeTermin", 15, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("IstStartTermin", 16, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("IstEndeTermin", 17, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("Berechnungsart", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("Memo", 19, false, 0, true, false, false, false, false, false, false, true, typeof(string));
         ti.AddColumn("Status", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("IstBebuchbar", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("Meilenstein", 22, false, 10, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Timestamp", 23, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// The four non-Timestamp columns all set the sixth argument. SchrittID does not set the
      /// ninth, unlike the ID column of the Schritte table.
      /// </summary>
      public static ITableInfo GetInfoProjekteSchritteMitarbeiter()
      {
         ITableInfo ti = new TableInfo("ELBELORProjekteSchritteMitarbeiter", true, true);
         ti.AddColumn("Projektnummer", 0, false, 31, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("SchrittID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
         ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("Mitarbeiternummer", 3, false, 20, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Unlike the other Projekte tables, this one starts with ID and Mandant. It also leaves the
      /// sixth argument false for Projektnummer and Mitarbeiternummer, so only ID and Mandant set
      /// it.
      /// </summary>
      public static ITableInfo GetInfoProjekteZeiterfassung()
      {
         ITableInfo ti = new TableInfo("ELBELORProjekteZeiterfassung", true, true);
         ti.AddColumn("ID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
         ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         // Projektnummer sits at index 2 here rather than 0, with the same size of 31 as
         // elsewhere.
         ti.AddColumn("Projektnummer", 2, false, 31, false, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("SchrittID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         ti.AddColumn("Mitarbeiternummer", 4, false, 20, false, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Datum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("ZeitVon", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("ZeitBis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("Stunden", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("Stundensatz", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("DatumErstellt", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("BenutzerErstellt", 11, false, 128, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("DatumGeaendert", 12, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("BenutzerGeaendert", 13, false, 128, true, false, false, false, false, false, false, false, typeof(string));
         // The four Key…Extern strings share size 40 and differ only in name and index, 14 to 17.
         ti.AddColumn("Key1Extern", 14, false, 40, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Key2Extern", 15, false, 40, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Key3Extern", 16, false, 40, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Key4Extern", 17, false, 40, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Memo", 18, false, 0, true, false, false, false, false, false, false, true, typeof(string));
         ti.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Describes five columns. Provisionsgruppe (size 10) and Mandant set the sixth argument.
      /// </summary>
      public static ITableInfo GetInfoProvisionsgruppen()
      {
         ITableInfo ti = new TableInfo("ELBELORProvisionsgruppen", true, true);
         ti.AddColumn("Provisionsgruppe", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("Bezeichnung", 2, false, 20, true, false, false, false, false, false, false, false, typeof(string));
         // IstUmsatzbezogen is a short passing false as the fifth argument. The Ist… and Aktiv
         // shorts in the other tables are described the same way.
         ti.AddColumn("IstUmsatzbezogen", 3, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Describes the commission rates table.
      /// </summary>
      public static ITableInfo GetInfoProvisionssaetze()
      {
         // Mandant comes first at index 0 and sets the sixth argument. The group columns that
         // follow pass true as the fifth argument instead.
         ITableInfo ti = new TableInfo("ELBELORProvisionssaetze", true, true);
         ti.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("Provisionsgruppe", 1, false, 10, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Artikelgruppe", 2, false, 15, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Kundengruppe", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Provisionssatz", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         // ID sits at index 5 and sets the third, sixth and eleventh arguments. The ID columns of
         // the Projekte and Rabattlisten tables set the ninth instead. The same pattern appears
         // only in RabattlistenArtikel.
         ti.AddColumn("ID", 5, true, 0, false, true, false, false, false, false, true, false, typeof(int));
         // Hauptartikelgruppe and Vaterartikelgruppe come after ID at indices 6 and 7, so their
         // positions do not follow the grouping of the other group columns.
         ti.AddColumn("Hauptartikelgruppe", 6, false, 15, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Vaterartikelgruppe", 7, false, 15, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Describes twelve columns. Mandant and ID set the sixth argument, and ID at index 3 also
      /// sets the ninth, as in the Projekte tables.
      /// </summary>
      public static ITableInfo GetInfoRabattlisten()
      {
         ITableInfo ti = new TableInfo("ELBELORRabattlisten", true, true);
         ti.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("Bezeichnung", 1, false, 30, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("IstAktion", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("ID", 3, false, 0, false, true, false, false, true, false, false, false, typeof(int));
         // Basisliste and Aktionsliste are int columns passing true as the fifth argument. They
         // are the same type as the ID column at index 3.
         ti.AddColumn("Basisliste", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         ti.AddColumn("Aktionsliste", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         // GueltigVon and GueltigBis are a DateTime pair at indices 6 and 7.
         ti.AddColumn("GueltigVon", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("GueltigBis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
         ti.AddColumn("Memo", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
         ti.AddColumn("IstExtern", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("Aktiv", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
         ti.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// In this table Mandant leaves the sixth argument false and passes true as the fifth. Of all
      /// the columns here, only ID sets the sixth.
      /// </summary>
      public static ITableInfo GetInfoRabattlistenArtikel()
      {
         ITableInfo ti = new TableInfo("ELBELORRabattlistenArtikel", true, true);
         ti.AddColumn("Mandant", 0, false, 0, true, false, false, false, false, true, false, false, typeof(short));
         ti.AddColumn("ListeID", 1, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         ti.AddColumn("Artikelnummer", 2, false, 31, true, false, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("AuspraegungID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
         // AbMenge and Rabattsatz are decimals passing true as the fifth argument.
         ti.AddColumn("AbMenge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         ti.AddColumn("Rabattsatz", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         // ID uses the same argument pattern as in the commission rates table: third, sixth and
         // eleventh set.
         ti.AddColumn("ID", 6, true, 0, false, true, false, false, false, false, true, false, typeof(int));
         ti.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }

      /// <summary>
      /// Describes five columns. The two 10-character group columns and Mandant, indices 0 to 2,
      /// set the sixth argument.
      /// </summary>
      public static ITableInfo GetInfoRabattmatrix()
      {
         ITableInfo ti = new TableInfo("ELBELORRabattmatrix", true, true);
         ti.AddColumn("RabattgruppeArtikel", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("RabattgruppeKunde", 1, false, 10, false, true, false, false, false, false, false, false, typeof(string));
         ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
         // Rabattsatz is the only column here that passes true as the fifth argument. It uses the
         // same decimal type as Rabattsatz in RabattlistenArtikel.
         ti.AddColumn("Rabattsatz", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
         // Index 4 closes the five entries. Like every table in the file, this one ends with the
         // byte[] Timestamp setting the third and eighth arguments.
         ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
         return ti;
      }
      #endregion
   }
}

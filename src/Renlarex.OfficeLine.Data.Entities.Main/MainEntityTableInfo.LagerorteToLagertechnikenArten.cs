/*
 * Supplies thirteen static methods on the partial MainEntityTableInfo class, each of which creates
 * a new TableInfo for one database table named by a string and registers its columns with one
 * AddColumn call per column, in ascending ordinal order, before returning it as ITableInfo. The
 * methods share no state, cache nothing and can be called in any order, so every call yields a
 * separate object. What each positional flag means is decided by TableInfo.AddColumn, but their
 * use here is uniform: every Mandant column sets the tenth argument, and every table ends with a
 * Byte[] Timestamp that sets the third and eighth. Columns shared across tables, such as
 * Lagerkennung, Artikelnummer, Charge and Seriennummer, keep the same type and length wherever
 * they appear.
 */
using Renlarex.OfficeLine.Data.Schema;
using System;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider
    {
        #region Tabelle "KHKLagerorte"
        /// <summary>
        /// Builds "KHKLagerorte" with 26 columns, ordinals 0 to 25. Only Lagerkennung and Mandant
        /// set the sixth argument, and both clear the fifth. Every column that sets the sixth
        /// argument in this file also clears the fifth.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerorte()
        {
            // The table name string identifies the table. Both boolean arguments of the TableInfo
            // constructor are true in every method here.
            TableInfo ti = new TableInfo("KHKLagerorte", true, true);
            // After the name, the arguments are, by position: the ordinal, a flag, the length,
            // eight more flags and the CLR type. A positive length appears only on string columns.
            // Non-string columns and Memo pass 0.
            ti.AddColumn("Lagerkennung", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            // Mandant is Int16 and sets both the sixth and the tenth argument. In every table that
            // has Mandant, it is the only column that sets the tenth.
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("Bezeichnung", 2, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // The Int16 Ist columns, MitArtikelzuordnung and Aktiv clear the fifth argument. The
            // Int32 counts, the Int16 priorities and the string columns other than Lagerkennung
            // set it.
            ti.AddColumn("IstSperrlager", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Lagertechnik", 4, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("IstDispoLager", 5, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstFremdlager", 6, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstKommissionslager", 7, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("AnzahlDimension1", 8, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("AnzahlDimension2", 9, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("AnzahlDimension3", 10, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("AnzahlLagerplaetze", 11, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("IstWELager", 12, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstHauptWELager", 13, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstWALager", 14, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstHauptWALager", 15, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("WarenflussKZ", 16, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("MitArtikelzuordnung", 17, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Einlagerungsregel", 18, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Einlagerungsprioritaet", 19, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Auslagerungsregel", 20, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Auslagerungsprioritaet", 21, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstPlatzverwaltet", 22, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // Memo is a string with length 0 and is the only kind of column that sets the twelfth
            // argument. The same holds for Memo in KHKLagerplatzbuchungen and
            // KHKLagerplatzbuchungenJobs.
            ti.AddColumn("Memo", 23, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            ti.AddColumn("Aktiv", 24, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // Timestamp is Byte[] at the highest ordinal and sets the third and eighth arguments.
            // Every table here ends this way, so a column added to this table would keep the
            // pattern by taking ordinal 25 and moving Timestamp to 26.
            ti.AddColumn("Timestamp", 25, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplaetze"
        /// <summary>
        /// Builds "KHKLagerplaetze" with 22 columns, ordinals 0 to 21. PlatzID sets the sixth
        /// argument next to Mandant and also sets the ninth. The ninth is set only here and on
        /// BestandsID, BuchungsID and Job in their own base tables.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplaetze()
        {
            TableInfo ti = new TableInfo("KHKLagerplaetze", true, true);
            ti.AddColumn("PlatzID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // Lagerkennung keeps the 10-character length it has in KHKLagerorte. Unlike there, it
            // sets the fifth argument and clears the sixth.
            ti.AddColumn("Lagerkennung", 2, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Dimension1", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Dimension2", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Dimension3", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Dimensionsebene", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Kurzbezeichnung", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // Platzbezeichnung allows 110 characters, the longest fixed length in this file after
            // Benutzer at 128.
            ti.AddColumn("Platzbezeichnung", 8, false, 110, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("IstGesperrt", 9, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // The physical measures and capacities are decimal, while the Dimension1 to Dimension3
            // coordinates above are Int32.
            ti.AddColumn("Hoehe", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Breite", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Laenge", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Volumen", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Tragkraft", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Status", 15, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Inventurmethode", 16, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("IstGesperrtInventur", 17, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // The two inventory dates are DateTime, and LetztesInventurjahr is kept separately as
            // Int16. All three set the fifth argument.
            ti.AddColumn("LetztesInventurUebernahmedatum", 18, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            ti.AddColumn("LetztesInventurZaehldatum", 19, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            ti.AddColumn("LetztesInventurjahr", 20, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplaetzePermanenteIV"
        /// <summary>
        /// Builds "KHKLagerplaetzePermanenteIV" with five columns. PlatzID, Mandant, Artikelnummer
        /// and AuspraegungID all set the sixth argument, the largest such set in this file. PlatzID
        /// here clears the ninth argument that it sets in KHKLagerplaetze.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplaetzePermanenteIV()
        {
            TableInfo ti = new TableInfo("KHKLagerplaetzePermanenteIV", true, true);
            ti.AddColumn("PlatzID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // Artikelnummer is a 31-character string in every table of this file that has it.
            ti.AddColumn("Artikelnummer", 2, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("AuspraegungID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbestaende"
        /// <summary>
        /// Builds "KHKLagerplatzbestaende" with 14 columns, ordinals 0 to 13. BestandsID sets the
        /// sixth and ninth arguments. PlatzID, Lagerkennung, Artikelnummer and AuspraegungID use
        /// the same types as in the place and location tables but set neither.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbestaende()
        {
      TableInfo ti = new TableInfo("KHKLagerplatzbestaende", true, true);
            ti.AddColumn("BestandsID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // PlatzID clears both the fifth and sixth arguments here, as do Artikelnummer,
            // Einzelpreis and Verfuegbarkeit below.
            ti.AddColumn("PlatzID", 2, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Lagerkennung", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Artikelnummer", 4, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Eingangsdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            ti.AddColumn("Einzelpreis", 7, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Bestand", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("IDSchwebendeBuchung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Verfuegbarkeit", 10, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            // Zugangskennung is a 20-character string, the same length as the column of that name
            // in KHKLagerplatzbuchungenZugKng.
            ti.AddColumn("Zugangskennung", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("PickPosID", 12, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbestaendeChargen"
        /// <summary>
        /// Builds "KHKLagerplatzbestaendeChargen" with six columns. BestandsID, Mandant and Charge
        /// set the sixth argument. BestandsID here clears the ninth argument that it sets in
        /// KHKLagerplatzbestaende.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbestaendeChargen()
        {
            TableInfo ti = new TableInfo("KHKLagerplatzbestaendeChargen", true, true);
            ti.AddColumn("BestandsID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // Charge is a 50-character string, the length it has in every table of this file.
            ti.AddColumn("Charge", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("PickPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbestaendeSerienNr"
        /// <summary>
        /// Builds "KHKLagerplatzbestaendeSerienNr" with five columns. It has the same layout as the
        /// Chargen table above, with a 50-character Seriennummer in place of Charge and no Menge
        /// column.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbestaendeSerienNr()
        {
            TableInfo ti = new TableInfo("KHKLagerplatzbestaendeSerienNr", true, true);
            ti.AddColumn("BestandsID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("Seriennummer", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("PickPosID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbuchungen"
        /// <summary>
        /// Builds "KHKLagerplatzbuchungen" with 23 columns, ordinals 0 to 22. BuchungsID sets the
        /// sixth and ninth arguments. Job, BestandsID, HerkunftsLPKennung and ZielLPKennung are
        /// Int32, like the identifiers of the job, stock and place tables, but set neither.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbuchungen()
        {
            TableInfo ti = new TableInfo("KHKLagerplatzbuchungen", true, true);
            ti.AddColumn("BuchungsID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("Job", 2, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Artikelnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("AuspraegungID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("HerkunftsLPKennung", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("ZielLPKennung", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            // Bewegungsart is a two-character string, the shortest fixed length in this file.
            ti.AddColumn("Bewegungsart", 7, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Bestandswirkung", 8, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("MengeBasis", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("MengeLager", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Status", 11, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Meldung", 12, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("MEK", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Einstandspreis", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Seriennummern and Chargen here are Int16 columns that clear the fifth argument. Rows
            // keyed by BuchungsID with an actual Charge or Seriennummer are described by the
            // methods that follow.
            ti.AddColumn("Seriennummern", 15, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Chargen", 16, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Referenz", 17, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Bewegungsdatum", 18, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            ti.AddColumn("BestandsID", 19, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Intern", 20, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Memo", 21, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            ti.AddColumn("Timestamp", 22, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbuchungenChargen"
        /// <summary>
        /// Builds "KHKLagerplatzbuchungenChargen" with five columns. Here the explicit ordinals put
        /// Charge at 1 and Mandant at 2, unlike the tables where Mandant directly follows the first
        /// column. BuchungsID, Charge and Mandant set the sixth argument.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbuchungenChargen()
        {
            TableInfo ti = new TableInfo("KHKLagerplatzbuchungenChargen", true, true);
            ti.AddColumn("BuchungsID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Charge", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("Menge", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbuchungenJobs"
        /// <summary>
        /// Builds "KHKLagerplatzbuchungenJobs" with seven columns. Job is Int32 and sets the sixth
        /// and ninth arguments, matching the type of the Job column in KHKLagerplatzbuchungen.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbuchungenJobs()
        {
            TableInfo ti = new TableInfo("KHKLagerplatzbuchungenJobs", true, true);
            ti.AddColumn("Job", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int32));
            ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("Erfassungsdatum", 2, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Benutzer allows 128 characters, the longest fixed length in this file.
            ti.AddColumn("Benutzer", 3, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Standardtext", 4, false, 100, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            ti.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "ELBELORLagerplatzbuchungenSerienNr"
        /// <summary>
        /// Builds "ELBELORLagerplatzbuchungenSerienNr" with four columns in the order BuchungsID,
        /// Seriennummer, Mandant, the same order as the batch table above. The table name starts
        /// with ELBELOR rather than KHK, and it is this string, not the method name, that is passed
        /// to TableInfo.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbuchungenSerienNr()
        {
            TableInfo ti = new TableInfo("ELBELORLagerplatzbuchungenSerienNr", true, true);
            ti.AddColumn("BuchungsID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Seriennummer", 1, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerplatzbuchungenZugKng"
        /// <summary>
        /// Builds "KHKLagerplatzbuchungenZugKng" with ten columns. It is the only table here that
        /// puts Mandant at ordinal 0. Mandant, BuchungsID and Counter set the sixth argument.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerplatzbuchungenZugKng()
        {
            TableInfo ti = new TableInfo("KHKLagerplatzbuchungenZugKng", true, true);
            ti.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            ti.AddColumn("BuchungsID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Counter", 2, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Zugangskennung", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Eingangsdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            ti.AddColumn("Einzelpreis", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Charge and Seriennummer here set the fifth argument and clear the sixth, the reverse
            // of their use in the batch and serial tables. Their 50-character lengths are
            // unchanged.
            ti.AddColumn("Charge", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            ti.AddColumn("Seriennummer", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagerRegelnArten"
        /// <summary>
        /// Builds "KHKLagerRegelnArten" with nine columns. It has no Mandant column, so no column
        /// sets the tenth argument, and only Regelkennung sets the sixth.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagerRegelnArten()
        {
            TableInfo ti = new TableInfo("KHKLagerRegelnArten", true, true);
            ti.AddColumn("Regelkennung", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Bezeichnung", 1, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Standardtext", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Bestandswirkung", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // The three priority columns and Anzeige are Int16 and set the fifth argument, like
            // Bestandswirkung above.
            ti.AddColumn("PrioritaetPlatzbezeichnung", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("PrioritaetMengeOptimieren", 5, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("PrioritaetPlatzauslastung", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Anzeige", 7, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            ti.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
        #region Tabelle "KHKLagertechnikenArten"
        /// <summary>
        /// Builds "KHKLagertechnikenArten" with eleven columns. Like KHKLagerRegelnArten it has no
        /// Mandant column, and only Lagertechnikkennung sets the sixth argument. That key has the
        /// same 10-character length as the Lagertechnik column of KHKLagerorte.
        /// </summary>
        static public Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoLagertechnikenArten()
        {
            TableInfo ti = new TableInfo("KHKLagertechnikenArten", true, true);
            ti.AddColumn("Lagertechnikkennung", 0, false, 10, false, true, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("TechnikBezeichnung", 1, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // AnzahlDimensionen is Int32, like the AnzahlDimension1 to AnzahlDimension3 columns of
            // KHKLagerorte. The three 20-character labels and the three 50-character references
            // that follow are numbered to match.
            ti.AddColumn("AnzahlDimensionen", 2, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("BezeichnungDimension1", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("BezeichnungDimension2", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("BezeichnungDimension3", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("DimensionsBezug1", 6, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("DimensionsBezug2", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("DimensionsBezug3", 8, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            ti.AddColumn("Anzeigeindex", 9, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
            ti.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return ti;
        }
        #endregion
    }
}

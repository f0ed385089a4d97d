/*
 * Builds column schema descriptions for thirteen database tables. Each static GetInfo method
 * creates a new TableInfo from the table name and two true arguments. It then calls AddColumn once
 * per column, passing the column name, a running position, a character length for string columns,
 * a row of boolean arguments and the CLR type, and returns the filled object. The methods share no
 * state and do not call one another, so callers may use them in any order, and every call returns
 * a fresh instance. The shown part of the partial class holds only these factory methods.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;
using Renlarex.OfficeLine.Data.Entities.Main;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    #region MainEntityTableInfo

    /// <summary>
    /// Fabrik für Schema-Informationen.
    /// </summary>
    public partial class MainEntityTableInfo : IEntityTableInfoProvider
    {
        #region GetInfoPpsFfRetouren() [ELBELORPpsFfRetouren]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetouren'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetouren()
        {
            // Describes ten columns. The sixth argument is true only for BelId, BelPosId and
            // Mandant. The Lager, LgChargen and LgSerienNr tables below extend that same set with
            // PlatzId, and the last two also add Charge or SerienNr.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetouren", true, true);
            // The second argument is the column position. In every method here it runs from 0
            // upward without gaps, in call order, so inserting or removing a column means
            // renumbering every call after it.
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Mandant appears in all thirteen tables as Int16 with the sixth argument true. It is
            // the only column in the document whose tenth argument is true.
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // VorPosId is the one column in this table outside the BelId, BelPosId and Mandant set
            // that passes false as the fifth argument. Every column from BelIdFa through
            // RueckmeldungIdFf passes true there.
            result.AddColumn("VorPosId", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelIdFa", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // The fourth argument is 0 for every non-string column. Here it is 0 because the
            // quantities are decimal, not because they have no size.
            result.AddColumn("MengeRetour", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("GutmengeRetour", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("RueckmeldungIdFm", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("RueckmeldungIdFf", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Timestamp closes every table as a Byte[] column and is the only column whose eighth
            // argument is true. Its third argument is also true, which elsewhere happens only for
            // ProtokollId in ELBELORPpsFfUpdateprotokoll.
            result.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRetourenLager() [ELBELORPpsFfRetourenLager]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetourenLager'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetourenLager()
        {
            // Describes six columns. BelId, BelPosId, PlatzId and Mandant pass true as the sixth
            // argument, and Menge is the only decimal data column besides Timestamp.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetourenLager", true, true);
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Because PlatzId is inserted before Mandant, Mandant moves to position 3 here,
            // compared with position 2 in ELBELORPpsFfRetouren.
            result.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Menge", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRetourenLgChargen() [ELBELORPpsFfRetourenLgChargen]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetourenLgChargen'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetourenLgChargen()
        {
            // Describes the same columns as ELBELORPpsFfRetourenLager plus a string Charge between
            // PlatzId and Mandant. As a result, Mandant shifts to position 4 and Menge to position
            // 5.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetourenLgChargen", true, true);
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // For string columns the fourth argument is the character length. Charge is 50 here
            // and also 50 in ELBELORPpsFfRetourenMatChargen.
            result.AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Menge", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRetourenLgSerienNr() [ELBELORPpsFfRetourenLgSerienNr]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetourenLgSerienNr'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetourenLgSerienNr()
        {
            // Carries no quantity column. Every column except Timestamp passes true as the sixth
            // argument, so the row holds only BelId, BelPosId, PlatzId, SerienNr and Mandant.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetourenLgSerienNr", true, true);
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("PlatzId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // SerienNr has the same 50-character length as Charge in the sibling table and takes
            // the same position, 3.
            result.AddColumn("SerienNr", 3, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRetourenMat() [ELBELORPpsFfRetourenMat]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetourenMat'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetourenMat()
        {
            // Describes twelve columns. Six of them pass true as the sixth argument: BelId,
            // BelPosId, BelIdFa, BelPosIdFa, Retourart and Mandant. The MatChargen and MatSerienNr
            // tables below repeat the first five and insert Charge or SerienNr before Mandant.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetourenMat", true, true);
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelIdFa", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosIdFa", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Retourart is a two-character string and belongs to the set of columns with the sixth
            // argument true. The same length is repeated in both sibling Mat tables.
            result.AddColumn("Retourart", 4, false, 2, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("RueckmeldungId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Materialteileart is a three-character string. It is the only column in this table
            // outside the sixth-argument set whose fifth argument is false.
            result.AddColumn("Materialteileart", 7, false, 3, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Menge", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Nachweispflicht and Chargenpflicht are declared as Int16, not bool, so values read
            // or written for them must fit that type.
            result.AddColumn("Nachweispflicht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            result.AddColumn("Chargenpflicht", 10, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            result.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRetourenMatChargen() [ELBELORPpsFfRetourenMatChargen]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetourenMatChargen'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetourenMatChargen()
        {
            // Describes nine columns. The six sixth-argument columns of ELBELORPpsFfRetourenMat
            // gain Charge, which pushes Mandant to position 6, and Menge is the only decimal
            // column.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetourenMatChargen", true, true);
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelIdFa", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosIdFa", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Retourart", 4, false, 2, false, true, false, false, false, false, false, false, typeof(string));
            // Charge keeps the 50-character length used for Charge in
            // ELBELORPpsFfRetourenLgChargen.
            result.AddColumn("Charge", 5, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRetourenMatSerienNr() [ELBELORPpsFfRetourenMatSerienNr]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRetourenMatSerienNr'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRetourenMatSerienNr()
        {
            // Describes nine columns with the same leading layout as
            // ELBELORPpsFfRetourenMatChargen, but with SerienNr in place of Charge. It has no
            // Menge column.
            ITableInfo result = new TableInfo("ELBELORPpsFfRetourenMatSerienNr", true, true);
            result.AddColumn("BelId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelIdFa", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosIdFa", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Retourart", 4, false, 2, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("SerienNr", 5, false, 50, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 6, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // SerienNrFather has the same 50-character length as SerienNr. Its fifth argument is
            // true and its sixth false, the reverse of SerienNr.
            result.AddColumn("SerienNrFather", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfRueckmeldungen() [ELBELORPpsFfRueckmeldungen]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfRueckmeldungen'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfRueckmeldungen()
        {
            // Describes eighteen columns. Several names here are written with ID (BelIDFa, VorID,
            // RueckmeldungID, LagerJobID), whereas the other tables use Id. The strings are passed
            // exactly as written.
            ITableInfo result = new TableInfo("ELBELORPpsFfRueckmeldungen", true, true);
            // BelIDFa, BelIDWe, BelPosIDWe and Mandant are the four columns with the sixth
            // argument true. Every later column except Timestamp passes true as the fifth argument
            // instead.
            result.AddColumn("BelIDFa", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelIDWe", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosIDWe", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("VorID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("VorPosID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("RueckmeldungID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Menge, MengeBasis, Gutmenge, Lieferpreis and Produktpreis are all decimal with
            // length 0.
            result.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("MengeBasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Gutmenge", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Lieferpreis", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Produktpreis", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Artikelnummer is 31 characters here and also in ELBELORPpsFfUpdateprotokoll, so the
            // two stay aligned.
            result.AddColumn("Artikelnummer", 12, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("AuspraegungID", 13, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Bewegungsdatum is the only DateTime column in this table.
            result.AddColumn("Bewegungsdatum", 14, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("LagerJobID", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("LagerBuchID", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Timestamp", 17, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFfUpdateprotokoll() [ELBELORPpsFfUpdateprotokoll]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFfUpdateprotokoll'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFfUpdateprotokoll()
        {
            // Describes sixteen columns. Mandant comes first at position 0, ahead of ProtokollId,
            // unlike most other tables, where it follows the other sixth-argument columns.
            ITableInfo result = new TableInfo("ELBELORPpsFfUpdateprotokoll", true, true);
            result.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // ProtokollId is the only column whose eleventh argument is true. Its third argument
            // is also true, a combination otherwise seen only on Timestamp. Together with Mandant
            // it forms the two-column sixth-argument set of this table.
            result.AddColumn("ProtokollId", 1, true, 0, false, true, false, false, false, false, true, false, typeof(int));
            // UpdateTyp is a three-character string. It is the only column in this table outside
            // the sixth-argument set that passes false as the fifth argument.
            result.AddColumn("UpdateTyp", 2, false, 3, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Bearbeiter", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("UpdateDatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("BelId", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelPosId", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Belegnummer is a 20-character string here, while ELBELORPpsKalkAngebotKopf declares
            // a Belegnummer column of type int.
            result.AddColumn("Belegnummer", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("VorId", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("VorPosId", 9, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("BelIdFa", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Fremdfertiger", 11, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("AuspraegungId", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Artikelnummer", 13, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            // Massnahme has the largest string length in the document, at 255 characters.
            result.AddColumn("Massnahme", 14, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFormelKopf() [ELBELORPpsFormelKopf]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFormelKopf'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFormelKopf()
        {
            // FormelID is a 20-character text key. ELBELORPpsFormelPositionen uses the same key
            // and size, so change both together.
            ITableInfo result = new TableInfo("ELBELORPpsFormelKopf", true, true);
            // Only FormelID and Mandant pass true as the sixth argument.
            // ELBELORPpsFormelPositionen adds Position to that pair.
            result.AddColumn("FormelID", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Bezeichnung", 2, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            // NKS carries false as the fifth argument. In ELBELORPpsFormelPositionen the matching
            // column is spelled Nks.
            result.AddColumn("NKS", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            result.AddColumn("Einheit", 4, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            // ChangeText is a 20-character string whose fifth argument is false, as is NKS.
            // Bezeichnung and Einheit pass true there.
            result.AddColumn("ChangeText", 5, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsFormelPositionen() [ELBELORPpsFormelPositionen]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsFormelPositionen'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsFormelPositionen()
        {
            // Describes eleven columns. FormelID, Position and Mandant pass true as the sixth
            // argument, so each formula can hold several rows that differ by Position.
            ITableInfo result = new TableInfo("ELBELORPpsFormelPositionen", true, true);
            result.AddColumn("FormelID", 0, false, 20, false, true, false, false, false, false, false, false, typeof(string));
            // Position is Int16, so one formula can be numbered only within the Int16 range, that
            // is up to 32767.
            result.AddColumn("Position", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
            result.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Name", 3, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Typ", 4, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            // Wert is the only double column in the document. Every other numeric value column is
            // decimal or an integer type.
            result.AddColumn("Wert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(double));
            result.AddColumn("Bezeichnung", 6, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // Einheit is 5 characters here, but 10 in ELBELORPpsFormelKopf.
            result.AddColumn("Einheit", 7, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            // Nks and IstParameter are Int16 with the fifth argument false. IstParameter is
            // therefore stored as a number rather than a bool.
            result.AddColumn("Nks", 8, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            result.AddColumn("IstParameter", 9, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
            result.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsGemeinkostensaetze() [KHKPpsGemeinkostensaetze]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsGemeinkostensaetze'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsGemeinkostensaetze()
        {
            // The table name starts with KHK, while the other twelve start with ELBELOR. It
            // describes nine columns, with GemeinkostenID and Mandant as the sixth-argument set.
            ITableInfo result = new TableInfo("KHKPpsGemeinkostensaetze", true, true);
            // GemeinkostenID is a four-character string, the shortest string column that passes
            // true as the sixth argument, apart from the two-character Retourart.
            result.AddColumn("GemeinkostenID", 0, false, 4, false, true, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            result.AddColumn("Matchcode", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            // The five surcharge columns from Materialgemeinkostenzuschlag to Gewinnzuschlag are
            // all decimal with the fifth argument true.
            result.AddColumn("Materialgemeinkostenzuschlag", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Fertigungsgemeinkostenzuschlag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Vtgemeinkostenzuschlag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Vwgemeinkostenzuschlag", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Gewinnzuschlag", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            result.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion

        #region GetInfoPpsKalkAngebotKopf() [ELBELORPpsKalkAngebotKopf]
        /// <summary>
        /// Liefert die Tabellen-Schema-Informationen für die Entität 'PpsKalkAngebotKopf'.
        /// </summary>
        /// <returns>Tabellen-Schema-Informationen.</returns>
        public static ITableInfo GetInfoPpsKalkAngebotKopf()
        {
            // Describes eleven columns, with AngKalkId and Mandant as the only sixth-argument
            // pair.
            ITableInfo result = new TableInfo("ELBELORPpsKalkAngebotKopf", true, true);
            // AngKalkId is the only column in the document whose ninth argument is true.
            result.AddColumn("AngKalkId", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            result.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
            // Here, as in ELBELORPpsFfUpdateprotokoll, BelId passes false as the sixth argument
            // and true as the fifth, the opposite of every PpsFfRetouren table above.
            result.AddColumn("BelId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Kto", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Belegjahr", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
            // Belegnummer is an int here, while Belegjahr beside it is Int16, so the year and the
            // number have different ranges.
            result.AddColumn("Belegnummer", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            result.AddColumn("Belegdatum", 6, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            result.AddColumn("Kalkulationsdatum", 7, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            // Benutzer allows 128 characters, the second largest string length in the document
            // after Massnahme.
            result.AddColumn("Benutzer", 8, false, 128, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Kalkulationsschema", 9, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            result.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
            return result;
        }
        #endregion
    }

    #endregion
}

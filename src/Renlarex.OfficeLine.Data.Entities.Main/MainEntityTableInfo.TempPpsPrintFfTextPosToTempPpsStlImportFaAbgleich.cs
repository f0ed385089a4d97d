/*
 * Describes the column layout of ten tables as TableInfo objects, with one public static method
 * per table that returns its result as ITableInfo. Every method runs the same steps: it constructs
 * a TableInfo from the table name and two flags that are true in all of them, calls AddColumn once
 * per column with a running index from 0, and ends with a byte[] Timestamp column. The methods
 * share no state, and each call allocates a new TableInfo. AddColumn receives, in order, the
 * column name, the index, one flag, a number, eight more flags and the column's CLR type.
 */
using System;

using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
    public partial class MainEntityTableInfo : IEntityTableInfoProvider
    {
        /// <summary>
        /// Builds the layout of tELBELORPpsPrintFfTextPos, six columns with indices 0 to 5. Nothing
        /// is cached, so two calls yield two distinct TableInfo instances with identical columns.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintFfTextPos()
        {
            // The two flags after the name are true here and in every other method below. The name
            // string is passed exactly as written, prefix and casing included.
            TableInfo info = new TableInfo("tELBELORPpsPrintFfTextPos", true, true);

            // The sixth argument is true for ConnID and Id only. Across the class this flag marks
            // a leading run of columns in each table, and wherever it is set the fifth argument is
            // false. The seventh and eleventh arguments are false on every column in the class.
            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelId", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosId", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            // Langtext is a string column whose fourth argument is 0 and whose twelfth argument is
            // true. The same pairing appears on Memo and on both Dimensionstext columns. Every
            // other string column in the class has a nonzero fourth argument (255, 50, 31, 13 and
            // so on) and false in the twelfth position.
            info.AddColumn("Langtext", 4, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            // Timestamp is the only column with the third and eighth arguments true. It always
            // closes a table, with type byte[] and an index equal to the column count minus one,
            // here 5 of six. Inserting a column before it means renumbering it: a new column at 5
            // pushes Timestamp to 6.
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tELBELORPpsPrintProjektKopf. ConnID is the only column with the sixth argument
        /// set, followed by four string columns that each have 255 as the fourth argument and the
        /// fifth argument true.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintProjektKopf()
        {
            TableInfo info = new TableInfo("tELBELORPpsPrintProjektKopf", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Projektnummer", 1, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Projektkunde", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Projektmatchcode", 3, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kundenmatchcode", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tELBELORPpsPrintProjektMain with four columns. PrintPosType is the only data
        /// column and is typed short, not int.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintProjektMain()
        {
            TableInfo info = new TableInfo("tELBELORPpsPrintProjektMain", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PrintPosType", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tELBELORPpsPrintProjektPos, which places string (255), decimal and DateTime data
        /// columns between the ConnID/Id pair and Timestamp.
        /// </summary>
        public static ITableInfo GetInfoTempPpsPrintProjektPos()
        {
            TableInfo info = new TableInfo("tELBELORPpsPrintProjektPos", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Id", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PosText", 2, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegsumme", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Belegnummer", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Belegdatum", 5, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tELBELORPpsProjektRueckmeldungen, the table with the widest leading group: the
        /// sixth argument is true for the first seven columns, ConnId through Ressourcenummer.
        /// </summary>
        public static ITableInfo GetInfoTempPpsProjektRueckmeldungen()
        {
            TableInfo info = new TableInfo("tELBELORPpsProjektRueckmeldungen", true, true);

            info.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // The tenth argument is true here and on every Mandant column in the class, including
            // the one in GetInfoTempPpsStlImportFaAbgleich, where the sixth argument is false. No
            // other column sets the tenth argument.
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("HauptBelId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelId", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosId", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Typ", 5, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            // Ressourcenummer is a string column inside a leading sixth-argument group, with 31 as
            // its fourth argument. Its fifth argument is therefore false, while Matchcode right
            // after it has it true.
            info.AddColumn("Ressourcenummer", 6, false, 31, false, true, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Kosten", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Ruestkosten", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Menge", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Gutmenge", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BelIdNachfolger", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("KostenAlt", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("GutmengeAlt", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 15, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// The table name here begins with tKHK, unlike the tELBELOR names used so far. The method
        /// name does not show the prefix, so it must be read from this string.
        /// </summary>
        public static ITableInfo GetInfoTempPpsRessourcenAGPositionen()
        {
            TableInfo info = new TableInfo("tKHKPpsRessourcenAGPositionen", true, true);

            info.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // BelAGPosID is the only column in the class with the ninth argument true. It sits
            // second, after ConnId, in the four-column leading group that ends with PosID.
            info.AddColumn("BelAGPosID", 1, false, 0, false, true, false, false, true, false, false, false, typeof(int));
            info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("PosID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // Position and RessourceTypAg are the only columns in this table with every flag
            // false. Unlike the data columns after them, they leave the fifth argument unset.
            info.AddColumn("Position", 4, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RessourceTypAg", 5, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("RessourcenummerAg", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 7, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Dimensionstext", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Leistungsgrad", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // Wartezeittext has 13 as its fourth argument, the same value used by every …zeittext
            // string column in the class. Each of those sits beside a decimal column of the
            // matching name, here Wartezeit at index 11.
            info.AddColumn("Wartezeittext", 10, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Wartezeit", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tKHKPpsRessourcenkopf with 24 columns. Its leading group is ConnID, Mandant, Typ
        /// and ID, the same first four names as in GetInfoTempPpsRessourcenpositionen, which adds
        /// PosID as a fifth.
        /// </summary>
        public static ITableInfo GetInfoTempPpsRessourcenkopf()
        {
            TableInfo info = new TableInfo("tKHKPpsRessourcenkopf", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Typ", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Indent", 4, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("VerursacherID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VerursacherPosID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Artikelnummer", 7, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungID", 8, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Variante", 9, false, 4, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung1", 10, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Bezeichnung2", 11, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Memo", 13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Zeichnungsnummer", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("VonMenge", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("BisMenge", 16, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("VonDatum", 17, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("BisDatum", 18, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
            info.AddColumn("Sollmenge", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // IstFremdfertigung is a short column with the fifth argument false. The same holds
            // for IstEinmalmenge and IstVariante in the positions table and for IstFaNeuanlage
            // further down, so the short Ist… columns are data columns without that flag.
            info.AddColumn("IstFremdfertigung", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Hauptressource", 21, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            // Hauptvariante has 10 as its fourth argument, while Variante at index 9 has 4. The
            // value is set per column, not derived from the name.
            info.AddColumn("Hauptvariante", 22, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Timestamp", 23, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tKHKPpsRessourcenpositionen, the largest table here, with indices 0 to 53 and no
        /// gaps. Inserting a column means raising the index of every later call by one, up to
        /// Timestamp.
        /// </summary>
        public static ITableInfo GetInfoTempPpsRessourcenpositionen()
        {
            TableInfo info = new TableInfo("tKHKPpsRessourcenpositionen", true, true);

            info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
            info.AddColumn("Typ", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
            info.AddColumn("ID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PosID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("NachfolgerID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Artikelnummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Variante", 7, false, 4, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Position", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            // Ressourcetyp is a string column with 2 as its fourth argument, while the Typ and
            // RessourceTypAg columns elsewhere are typed short.
            info.AddColumn("Ressourcetyp", 9, false, 2, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ressourcenummer", 10, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Arbeitsgangnummer", 11, false, 31, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Matchcode", 12, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Dimensionstext", 13, false, 0, true, false, false, false, false, false, false, true, typeof(string));
            info.AddColumn("Menge", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("AuspraegungID", 15, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("PlatzID", 16, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("MengeNKS", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("MengeBerechnung", 18, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("MengeDimensionen", 19, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Umrechnungsfaktor", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("IstEinmalmenge", 21, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Ruestzeittext", 22, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ruestzeit", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Stueckzeittext", 24, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Stueckzeit", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Pufferzeittext", 26, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Pufferzeit", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Ueberlappungzeittext", 28, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Ueberlappungzeit", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Ueberlappungmenge", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Preis", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Lagermengeneinheit", 32, false, 5, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("IstVariante", 33, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Sollmenge", 34, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            // AusfuehrungsArtAG (1) and Materialteileart (3) have, together with Ressourcetyp (2),
            // the smallest nonzero fourth arguments in the class.
            info.AddColumn("AusfuehrungsArtAG", 35, false, 1, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Transportzeittext", 36, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Transportzeit", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("PositionExtern", 38, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Materialteileart", 39, false, 3, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("TextPosition", 40, false, 40, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Zaehler", 41, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("VorPosID", 42, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Planzeit", 43, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Planzeittext", 44, false, 13, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Lagerort", 45, false, 50, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("PositionCAD", 46, false, 10, true, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Anzahl", 47, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("FormelID", 48, false, 20, true, false, false, false, false, false, false, false, typeof(string));
            // DIM1 to DIM3 are written in upper case here, while GetInfoTempPpsSaegeliste names
            // its decimal columns Dim1 to Dim3. Each name reaches TableInfo exactly as spelled.
            info.AddColumn("DIM1", 49, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("DIM2", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("DIM3", 51, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("PositionExternAnzeige", 52, false, 11, true, false, false, false, false, false, false, false, typeof(string));
            // With 54 columns, Timestamp takes index 53 and keeps the same flag pattern as in
            // every other table.
            info.AddColumn("Timestamp", 53, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tELBELORPpsSaegeliste. Its leading group is ConnId, BelPosIdMA and BelPosIdAG, so
        /// the sixth argument is true on three columns.
        /// </summary>
        public static ITableInfo GetInfoTempPpsSaegeliste()
        {
            TableInfo info = new TableInfo("tELBELORPpsSaegeliste", true, true);

            info.AddColumn("ConnId", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosIdMA", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosIdAG", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            // From BelId through Restmenge every flag is false, the fifth included. SollAnzahl and
            // the columns after it set the fifth argument true.
            info.AddColumn("BelId", 3, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Arbeitsgang", 4, false, 20, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("Artikelnummer", 5, false, 31, false, false, false, false, false, false, false, false, typeof(string));
            info.AddColumn("AuspraegungId", 6, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Fertigungmenge", 7, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Istmenge", 8, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Restmenge", 9, false, 0, false, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("SollAnzahl", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("IstAnzahl", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("RestAnzahl", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("Dim1", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Dim2", 14, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Dim3", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
            info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
        /// <summary>
        /// Builds tELBELORPpsStlImportFaAbgleich, the only table here whose first column is ID and
        /// whose ConnId comes second. Both carry the sixth argument.
        /// </summary>
        public static ITableInfo GetInfoTempPpsStlImportFaAbgleich()
        {
            TableInfo info = new TableInfo("tELBELORPpsStlImportFaAbgleich", true, true);

            info.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ConnId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
            info.AddColumn("ImportTan", 2, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // Mandant keeps the tenth argument true but stands outside the leading group here, so
            // its sixth argument is false, unlike every other Mandant column in the class.
            info.AddColumn("Mandant", 3, false, 0, false, false, false, false, false, true, false, false, typeof(short));
            info.AddColumn("BelIDFa", 4, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelPosIdFaParent", 5, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            info.AddColumn("BelIdFaNachfolger", 6, false, 0, false, false, false, false, false, false, false, false, typeof(int));
            // IstFaNeuanlage and Aktualisieren are short columns with every flag false, like all
            // data columns of this table from ImportTan on. None of them sets the fifth argument.
            info.AddColumn("IstFaNeuanlage", 7, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            info.AddColumn("Aktualisieren", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short));
            // Timestamp closes this table at index 9, its tenth column, with the same arguments as
            // every other Timestamp in the class.
            info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

            return info;
        }
    }
}

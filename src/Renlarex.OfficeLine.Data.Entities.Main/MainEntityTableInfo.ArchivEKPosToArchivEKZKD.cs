/*
 * Builds schema descriptions for eight tables whose names begin with ELBELORArchivEK. Each static
 * method constructs a new TableInfo from the table name and two true flags, adds its columns with
 * AddColumn in ascending ordinal order starting at zero, and returns the result. The methods share
 * no state, call nothing else in this file, and can be called in any order. Every table opens with
 * AenderungsNr and a leading run of columns whose sixth argument is true, has exactly one Mandant
 * column with its tenth argument true, and ends with a byte[] Timestamp column. The methods appear
 * in alphabetical order from ArchivEKPos to ArchivEKZKD.
 */
using System;
using Renlarex.OfficeLine.Data.Entities;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		#region Table info provider methods

        /// <summary>
        /// Returns a newly constructed description of ELBELORArchivEKPos on every call. It has 80
        /// columns, ordinals 0 to 79, by far the largest table in this file. All 80 AddColumn calls
        /// run again each time, because nothing is stored between calls.
        /// </summary>
        public static ITableInfo GetInfoArchivEKPos()
        {
            // The constructor call has the same shape in every method below: the table name
            // followed by two true flags. Only the name changes between methods.
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKPos", true, true);
			// AenderungsNr, BelPosID and Mandant form this table's leading run: the only columns
			// here with the fifth argument false and the sixth true. At three columns, it is the
			// shortest such run in the file.
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// Mandant is the only column in this table with the tenth argument true. The same
			// holds for the Int16 Mandant column in each of the other seven tables, though its
			// ordinal differs from table to table.
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("VorPosID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Index", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// The fourth argument is nonzero only on String columns, here 50. Numeric, DateTime
			// and byte[] columns always pass 0 in this file.
			tableInfo.AddColumn("Position", 6, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("PosType", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Artikelnummer", 8, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("AuspraegungID", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// Artikelgruppe and the two columns after it share the same pattern, with 15 as the
			// fourth argument.
			tableInfo.AddColumn("Artikelgruppe", 10, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Hauptartikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Vaterartikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("StuecklistenTyp", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Projektnummer", 14, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Bezeichnung1", 15, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Bezeichnung2", 16, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Steuercode", 17, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Steuerperiode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Steuerklasse", 19, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Erloescode", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Kostenstelle", 21, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Kostentraeger", 22, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			// Ordinals 23 to 28 and Artikelmemo at 73 are the only columns in this table with the
			// twelfth argument true. They are also its only String columns whose fourth argument
			// is 0.
			tableInfo.AddColumn("Dimensionstext", 23, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("DimensionstextHTML", 24, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("DimensionstextRTF", 25, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("Langtext", 26, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("LangtextHTML", 27, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("LangtextRTF", 28, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("Lieferwoche", 29, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Liefertermin", 30, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("AlterLiefertermin", 31, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// Lieferavis passes false as the fifth argument although it is outside the leading
			// run. EinzelpreisManuell, IstErledigt, Seitenumbruch, Lagerplatzzuordnung, Mahnstufe,
			// IstSkontierfaehig and BezugPosition do the same. All of these are Int16 except
			// BezugPosition, which is Int32.
			tableInfo.AddColumn("Lieferavis", 32, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Einzelpreis", 33, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("EinzelpreisNks", 34, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("EinzelpreisManuell", 35, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Rabatt", 36, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Rabattbetrag", 37, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Gesamtpreis", 38, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("GesamtpreisIntern", 39, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("GesamtpreisInternBrutto", 40, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("GesamtpreisInternEW", 41, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Menge", 42, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Mengeneinheit", 43, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("MengeArt", 44, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// MengeBasis is added with the same arguments, apart from the ordinal, as the columns
			// of that name in ArchivEKPosBedarfVerursacher and ArchivEKPosLager.
			tableInfo.AddColumn("MengeBasis", 45, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("MengeBasiseinheit", 46, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("MengeBasisNKS", 47, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("MengeEKEinheit", 48, false, 5, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("MengeEKUmrechnung", 49, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("MengeEKBerechnung", 50, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("MengeEKDimensionen", 51, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("MengeEKNKS", 52, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("MengeEKGebinde", 53, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("MengeEKMindest", 54, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Preiseinheit", 55, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("IstErledigt", 56, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Seitenumbruch", 57, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Referenzbezeichnung1", 58, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Referenzbezeichnung2", 59, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Bestellnummer", 60, false, 31, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Nachweispflicht", 61, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Sachkonto", 62, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Chargenpflicht", 63, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Variantendruck", 64, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Artikelart", 65, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("RessourcenRef", 66, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("BildTan", 67, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Lagerplatzzuordnung", 68, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("SaveStatus", 69, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mahnstufe", 70, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("LetzteMahnung", 71, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("Fristsetzung", 72, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			tableInfo.AddColumn("Artikelmemo", 73, false, 0, true, false, false, false, false, false, false, true, typeof(System.String));
			tableInfo.AddColumn("Einzeleigenmasse", 74, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Gesamteigenmasse", 75, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("SCKennzeichen", 76, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("IstSkontierfaehig", 77, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("BezugPosition", 78, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int32));
			// Timestamp is the last column of every method and the only one with the third and
			// eighth arguments true. Ordinals run without gaps up to it. A column inserted earlier
			// would therefore share a number with an existing entry unless the later ordinals,
			// this one included, were raised by one.
			tableInfo.AddColumn("Timestamp", 79, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKPosBedarfVerursacher with ten columns. At
        /// six columns, its leading run is the longest in this file, and Mandant at ordinal 5
        /// closes it.
        /// </summary>
        public static ITableInfo GetInfoArchivEKPosBedarfVerursacher()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKPosBedarfVerursacher", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// Verursachertyp, VerursacherID and VerursacherSubID join AenderungsNr and BelPosID in
			// the leading run, with the sixth argument true and the fifth false.
			tableInfo.AddColumn("Verursachertyp", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("VerursacherID", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("VerursacherSubID", 4, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 5, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// ReferenzID and ReferenzSubID have the same Int32 types as the Verursacher ID pair.
			// They sit outside the leading run and pass true as the fifth argument.
			tableInfo.AddColumn("ReferenzID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("ReferenzSubID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("MengeBasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKPosChargen with eleven columns. Apart from
        /// BelPosStID's ordinal, it shares PlatzID, BelPosStID, Menge, KZBestandBuchen,
        /// MengeLPGebucht and Timestamp with ArchivEKPosLager under identical arguments.
        /// </summary>
        public static ITableInfo GetInfoArchivEKPosChargen()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKPosChargen", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// The name is spelled BelPosId here and in ArchivEKPosSerienNr, while the other tables
			// pass BelPosID. Each string goes to AddColumn exactly as written.
			tableInfo.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// Charge and Seriennummer in ArchivEKPosSerienNr are the only String columns inside a
			// leading run. Both pass 50 as the fourth argument.
			tableInfo.AddColumn("Charge", 3, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// BestandsID is the first column after the leading run, so it is the first here with
			// the fifth argument true.
			tableInfo.AddColumn("BestandsID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelPosStID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// KZBestandBuchen passes false as the fifth argument in all three tables that contain
			// it, unlike the columns on either side.
			tableInfo.AddColumn("KZBestandBuchen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("MengeLPGebucht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKPosLager with eleven columns. Compared with
        /// ArchivEKPosChargen, it has LagerbuchungID and MengeBasis where that table has Charge and
        /// BestandsID, and its leading run stops at Mandant after four columns.
        /// </summary>
        public static ITableInfo GetInfoArchivEKPosLager()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKPosLager", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelPosID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("BelPosStID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("LagerbuchungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			// MengeBasis and Menge sit side by side at ordinals 6 and 7. Both are Decimal with the
			// fifth argument true.
			tableInfo.AddColumn("MengeBasis", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Menge", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("KZBestandBuchen", 8, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("MengeLPGebucht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Timestamp", 10, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKPosSerienNr with eight columns. It has no
        /// Decimal column, and its leading run of five ends with Mandant after the String column
        /// Seriennummer.
        /// </summary>
        public static ITableInfo GetInfoArchivEKPosSerienNr()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKPosSerienNr", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelPosId", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("PlatzID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Seriennummer", 3, false, 50, false, true, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// BelPosStID is the only column between the leading run and KZBestandBuchen. This
			// table's sole fifth-argument-true column, it takes ordinal 5 here but 6 in
			// ArchivEKPosChargen.
			tableInfo.AddColumn("BelPosStID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("KZBestandBuchen", 6, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKStaffelrabatte with ten columns. Like
        /// ArchivEKSteuern and ArchivEKZKD, its leading run uses BelID where the position tables
        /// use BelPosID or BelPosId.
        /// </summary>
        public static ITableInfo GetInfoArchivEKStaffelrabatte()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKStaffelrabatte", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			// RabattID completes the leading run before Mandant, with the same Int32 type and
			// flags as BelID.
			tableInfo.AddColumn("RabattID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// Rabattwert, RabattProzent, AbWert and Rabattbasis are Decimal, each with the fifth
			// argument true. Sortierung between them is Int16 with the same flags.
			tableInfo.AddColumn("Rabattwert", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("RabattProzent", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("AbWert", 6, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Sortierung", 7, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Rabattbasis", 8, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKSteuern. With seven columns, it is the
        /// smallest table in this file.
        /// </summary>
        public static ITableInfo GetInfoArchivEKSteuern()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKSteuern", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			// Steuercode is in the leading run here, after Mandant. In ArchivEKPos, the Int16
			// Steuercode column at ordinal 17 is outside the leading run and passes true as its
			// fifth argument.
			tableInfo.AddColumn("Steuercode", 3, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int16));
			// Steuerbasis and Steuerbetrag are the only data columns between the leading run and
			// Timestamp.
			tableInfo.AddColumn("Steuerbasis", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Steuerbetrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        /// <summary>
        /// Returns a new description of ELBELORArchivEKZKD with 22 columns, the second largest in
        /// this file. Its leading run is AenderungsNr, BelID, ID and Mandant.
        /// </summary>
        public static ITableInfo GetInfoArchivEKZKD()
        {
            ITableInfo tableInfo = new TableInfo("ELBELORArchivEKZKD", true, true);
			tableInfo.AddColumn("AenderungsNr", 0, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("BelID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("ID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(System.Int32));
			tableInfo.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Zahlungskond", 4, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Inkassoart", 5, false, 10, true, false, false, false, false, false, false, false, typeof(System.String));
			// Nettobedingung and the two Skontobedingung columns pass 255 as the fourth argument,
			// and Zahlungskond and Inkassoart above them pass 10.
			tableInfo.AddColumn("Nettobedingung", 6, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Skontobedingung1", 7, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Skontobedingung2", 8, false, 255, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("Skontoprozent1", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Skontoprozent2", 10, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// IstStandard is the only column in this table outside the leading run and Timestamp
			// that passes false as the fifth argument.
			tableInfo.AddColumn("IstStandard", 11, false, 0, false, false, false, false, false, false, false, false, typeof(System.Int16));
			tableInfo.AddColumn("Betrag", 12, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			tableInfo.AddColumn("Faelligkeit", 13, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime));
			// The four KK String columns pass 50, 20, 20 and 50 as the fourth argument.
			// KKGueltigkeit after them is Int16 and passes 0.
			tableInfo.AddColumn("KKGesellschaft", 14, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KKNummer", 15, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KKGenehmigung", 16, false, 20, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KKInhaber", 17, false, 50, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("KKGueltigkeit", 18, false, 0, true, false, false, false, false, false, false, false, typeof(System.Int16));
			// AZV passes 1400, the largest fourth argument in this file.
			tableInfo.AddColumn("AZV", 19, false, 1400, true, false, false, false, false, false, false, false, typeof(System.String));
			tableInfo.AddColumn("BetragNichtSkontierfaehig", 20, false, 0, true, false, false, false, false, false, false, false, typeof(System.Decimal));
			// As in every method, Timestamp closes the table, here at ordinal 21, one past
			// BetragNichtSkontierfaehig.
			tableInfo.AddColumn("Timestamp", 21, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));
			return tableInfo;
        }

        #endregion
    }
}

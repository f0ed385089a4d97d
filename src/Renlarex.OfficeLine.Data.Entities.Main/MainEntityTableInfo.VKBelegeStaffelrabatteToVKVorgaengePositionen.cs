#pragma warning disable 1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	using System;
	using Renlarex.OfficeLine.Data;
	using Renlarex.OfficeLine.Data.Schema;
	
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// Describes KHKVKBelegeStaffelrabatte with nine columns at positions 0 to 8. The sixth
		/// AddColumn argument is true for BelID, RabattID and Mandant and false for the rest. The
		/// other tables split their columns the same way, into a leading set with this pattern and
		/// the data columns after it. The fifth argument is true only among the data columns, so no
		/// column in the file has both set.
		/// </summary>
		public static ITableInfo GetInfoVKBelegeStaffelrabatte()
		{
			// Every table in this file is constructed with the same two true flags; only the name
			// differs.
			ITableInfo ti = new TableInfo("KHKVKBelegeStaffelrabatte", true, true);

			// Positions passed as the second argument run from 0 without gaps, in call order, in
			// every method here. A new column therefore takes the next free number, and inserting
			// one mid-list means renumbering every call after it.
			ti.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("RabattID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			// Mandant appears in all eight tables and is the only column whose tenth argument is
			// true; keep its flag pattern identical when adding it to another table.
			ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Rabattwert", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("RabattProzent", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("AbWert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Sortierung", 6, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Rabattbasis", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Timestamp is the last column of each table, typed byte[], and is the only column
			// whose eighth argument is true. Its third argument is also true, which elsewhere in
			// this file only the ID column of KHKVKBelegeZKD shares.
			ti.AddColumn("Timestamp", 8, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKBelegeSteuern with six columns. BelID, Mandant and Steuercode are the
		/// three columns with a true sixth argument, and two decimal amount columns follow them
		/// before Timestamp.
		/// </summary>
		public static ITableInfo GetInfoVKBelegeSteuern()
		{
			ITableInfo ti = new TableInfo("KHKVKBelegeSteuern", true, true);

			ti.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Steuercode", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Steuerbasis", 3, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Steuerbetrag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKBelegeStuecklisten, the widest table here with 47 columns at positions 0
		/// to 46. Besides Mandant, BelPosStID is its only column with a true sixth argument, and it
		/// also has a true ninth argument. VorID in KHKVKVorgaenge and VorPosID in
		/// KHKVKVorgaengePositionen are the only other columns with that pattern.
		/// </summary>
		public static ITableInfo GetInfoVKBelegeStuecklisten()
		{
			ITableInfo ti = new TableInfo("KHKVKBelegeStuecklisten", true, true);

			ti.AddColumn("BelPosStID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// BelPosID and BelID are ordinary data columns here, with the fifth argument true and
			// the sixth false. In the Beleg tables above, BelID takes the leading pattern instead.
			ti.AddColumn("BelPosID", 2, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("BelID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("VorPosStID", 4, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Referenz", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// For string columns the fourth argument is a positive number, such as 31 here or 15,
			// 50 and 20 below. Every non-string column in the file passes 0 there.
			ti.AddColumn("Artikelnummer", 6, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("AuspraegungID", 7, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("StuecklistenTyp", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Nachweispflicht", 9, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Artikelgruppe", 10, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Hauptartikelgruppe", 11, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Vaterartikelgruppe", 12, false, 15, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bezeichnung1", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Bezeichnung2", 14, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Steuercode", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Steuerklasse", 16, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Erloescode", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Wareneinsatzcode", 18, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Warenbestandcode", 19, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Sachkonto", 20, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("SachkontoWZ", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("SachkontoWB", 22, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Einzelpreis", 23, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// EinzelpreisManuell, Lagerplatzzuordnung and MittlererEKManuell are short columns
			// with the fifth argument false, unlike the data columns around them.
			ti.AddColumn("EinzelpreisManuell", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("EinzelpreisNks", 25, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Gesamtpreis", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GesamtpreisInternEW", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("MittlererEK", 28, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Roherloes", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("MengeFaktor", 30, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("MengeBasis", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("MengeBasiseinheit", 32, false, 5, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("MengeBasisNKS", 33, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Preiseinheit", 34, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Statistikkennzeichen", 35, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Chargenpflicht", 36, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Einzelgewicht", 37, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// Sortierung is typed int here, while the column of the same name in
			// KHKVKBelegeStaffelrabatte and KHKVKBelegeZuschlaege is short, so copying a line
			// between tables must keep each table's type.
			ti.AddColumn("Sortierung", 38, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Artikelart", 39, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("RessourcenRef", 40, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Lagerplatzzuordnung", 41, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("SaveStatus", 42, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ProjektEKBelPosID", 43, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("MittlererEKManuell", 44, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Einzeleigenmasse", 45, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Timestamp", 46, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKBelegeVorgaenge with four columns: BelID, VorID and Mandant, all with a
		/// true sixth argument, plus Timestamp. It has no decimal, string or date columns.
		/// </summary>
		public static ITableInfo GetInfoVKBelegeVorgaenge()
		{
			ITableInfo ti = new TableInfo("KHKVKBelegeVorgaenge", true, true);

			ti.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("VorID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Timestamp", 3, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKBelegeZKD with 21 columns at positions 0 to 20. Unlike the other tables,
		/// its columns with a true sixth argument are not all at the front: BelID and Mandant lead,
		/// but ID sits at position 12 between Faelligkeit and KKGesellschaft.
		/// </summary>
		public static ITableInfo GetInfoVKBelegeZKD()
		{
			ITableInfo ti = new TableInfo("KHKVKBelegeZKD", true, true);

			ti.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Zahlungskond", 2, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Inkassoart", 3, false, 10, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Nettobedingung", 4, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Skontobedingung1", 5, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Skontobedingung2", 6, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Skontoprozent1", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Skontoprozent2", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("IstStandard", 9, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Betrag", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Faelligkeit", 11, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			// ID is the only column in the file with a true eleventh argument, and the only one
			// other than Timestamp with a true third argument. Moving it changes position 12 and
			// every index after it.
			ti.AddColumn("ID", 12, true, 0, false, true, false, false, false, false, true, false, typeof(int));
			ti.AddColumn("KKGesellschaft", 13, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("KKNummer", 14, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("KKGueltigkeit", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("KKGenehmigung", 16, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("KKInhaber", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			// AZV has the largest size value in the file, 1400, against 255 for the other long
			// text columns such as Nettobedingung and the two Skontobedingung columns.
			ti.AddColumn("AZV", 18, false, 1400, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("BetragNichtSkontierfaehig", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Timestamp", 20, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKBelegeZuschlaege with 20 columns at positions 0 to 19. Its four leading
		/// columns, BelID, ZuschlagID, VorPosID and Mandant, all have a true sixth argument, the
		/// most of any table here.
		/// </summary>
		public static ITableInfo GetInfoVKBelegeZuschlaege()
		{
			ITableInfo ti = new TableInfo("KHKVKBelegeZuschlaege", true, true);

			ti.AddColumn("BelID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("ZuschlagID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("VorPosID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Zuschlag", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("ZuschlagIntern", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("AbWert", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("Sortierung", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Erloescode", 8, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Sachkonto", 9, false, 20, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Steuerklasse", 10, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Steuercode", 11, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Steuerperiode", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Steuerbetrag", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			// IstErledigt, ReverseCharge and IstSkontierfaehig are short columns with the fifth
			// argument false, while the short columns SCKennzeichen and Besteuerungsart keep it
			// true.
			ti.AddColumn("IstErledigt", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("SCKennzeichen", 15, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("ReverseCharge", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Besteuerungsart", 17, false, 0, true, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("IstSkontierfaehig", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 19, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKVorgaenge with 25 columns at positions 0 to 24. VorID leads with true
		/// sixth and ninth arguments. The same column name appears in KHKVKBelegeVorgaenge, where
		/// it belongs to the leading set, and in KHKVKVorgaengePositionen, where it is a data
		/// column.
		/// </summary>
		public static ITableInfo GetInfoVKVorgaenge()
		{
			ITableInfo ti = new TableInfo("KHKVKVorgaenge", true, true);

			ti.AddColumn("VorID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			ti.AddColumn("Matchcode", 2, false, 50, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Projektnummer", 3, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			// Empfaenger is the only string column in the file whose fifth argument is false; all
			// other string columns pass true.
			ti.AddColumn("Empfaenger", 4, false, 20, false, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Wert", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("WertEW", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("WKz", 7, false, 3, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Erstanlage", 8, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			ti.AddColumn("Aenderung", 9, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			// GGErfuellt and the WS short columns from WSGesehen to WSIstWebZahlung all pass false
			// as the fifth argument. The string column WSGuid and the three trailing WS string
			// columns pass true.
			ti.AddColumn("GGErfuellt", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSGuid", 11, false, 36, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("WSGesehen", 12, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSInBearbeitung", 13, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSTeilGeliefert", 14, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSGeliefert", 15, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSTeilBerechnet", 16, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSBerechnet", 17, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSAbgelehnt", 18, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSBezahlt", 19, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSIstWebZahlung", 20, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("WSWebZahlungTransID", 21, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("WSWebZahlungTransID2", 22, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("WSWebZahlungsanbieter", 23, false, 255, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("Timestamp", 24, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}

		/// <summary>
		/// Describes KHKVKVorgaengePositionen with 12 columns at positions 0 to 11. VorPosID leads
		/// with true sixth and ninth arguments and is followed by Mandant. VorID is an ordinary
		/// data column here, outside the leading set.
		/// </summary>
		public static ITableInfo GetInfoVKVorgaengePositionen()
		{
			ITableInfo ti = new TableInfo("KHKVKVorgaengePositionen", true, true);

			ti.AddColumn("VorPosID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(int));
			ti.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short));
			// PosType and GGErfuellt are the two short columns in this table with the fifth
			// argument false; every other data column here has it true.
			ti.AddColumn("PosType", 2, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("VorID", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			ti.AddColumn("Artikelnummer", 4, false, 31, true, false, false, false, false, false, false, false, typeof(string));
			ti.AddColumn("AuspraegungID", 5, false, 0, true, false, false, false, false, false, false, false, typeof(int));
			// The four GG decimal columns come before GGErfuellt. That short column uses the same
			// flag pattern as the column of the same name in KHKVKVorgaenge.
			ti.AddColumn("GGBestellt", 6, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GGGeliefert", 7, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GGRetour", 8, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GGBerechnet", 9, false, 0, true, false, false, false, false, false, false, false, typeof(decimal));
			ti.AddColumn("GGErfuellt", 10, false, 0, false, false, false, false, false, false, false, false, typeof(short));
			ti.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(byte[]));

			return ti;
		}


	}
}

#pragma warning restore 1591

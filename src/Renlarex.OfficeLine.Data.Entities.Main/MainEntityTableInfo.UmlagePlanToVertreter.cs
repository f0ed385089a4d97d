/*
 * Builds column schemas for fifteen KHK tables, one static method per table. Each method creates a
 * TableInfo from the table name and two true flags, adds the columns, and returns it. Every
 * AddColumn call passes the column name, a position counting up from 0 in call order, a number,
 * nine flags and the CLR type. Columns with the same role repeat the same flags across tables:
 * every Mandant sets the tenth argument, and every Timestamp closes the list. Related tables share
 * column names and types, such as PlanID, SchrittID, ProtID, AuspraegungID, Variante and
 * Verpackung. The methods keep no state, so call order does not matter.
 */
using System;
using Renlarex.OfficeLine.Data.Schema;

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	public partial class MainEntityTableInfo : IEntityTableInfoProvider, ITableInfoProvider
	{
		/// <summary>
		/// PlanID is Int16 here and is Int16 again in KHKUmlageProtokoll and KHKUmlageSchritt,
		/// where it sets neither the sixth nor the ninth argument.
		/// </summary>
		public static ITableInfo GetInfoUmlagePlan()
		{
			// Each call constructs a new TableInfo, so two calls never return the same instance.
			ITableInfo info = new TableInfo("KHKUmlagePlan", true, true);
			// The ninth argument is true only for this column, ProtID, SchrittID in
			// KHKUmlageSchritt and AuspraegungID in KHKVariantenAuspraegungen. Each of these is
			// the first column and sets the sixth argument as well.
			info.AddColumn("PlanID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int16));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Bezeichnung", 2, false, 50, false, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("QuellkostenGruppe", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("ZielkostenGruppe", 4, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			// Memo is a String whose fourth argument is 0, while every other String column in this
			// file has a positive value there. It is also the only kind of column with the twelfth
			// argument true, as in KHKUmlageSchritt and KHKVertreter.
			info.AddColumn("Memo", 5, false, 0, true, false, false, false, false, false, false, true, typeof(String));
			// In every method the Timestamp column is added last as Byte[]. Its third and eighth
			// arguments are true, its fourth is 0, and its position is the column count minus one,
			// so 6 here for seven columns.
			info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// ProtID leads this table with the ninth argument set. The table's PlanID has the same
		/// Int16 type as the first column of KHKUmlagePlan.
		/// </summary>
		public static ITableInfo GetInfoUmlageProtokoll()
		{
			ITableInfo info = new TableInfo("KHKUmlageProtokoll", true, true);
			info.AddColumn("ProtID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int16));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("PlanID", 2, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			// PeriodeVon and PeriodeBis are Int32 pairs, and so are SchluesselVon and
			// SchluesselBis two lines down, unlike the String Von and Bis columns of
			// KHKUmlageSchluessel.
			info.AddColumn("PeriodeVon", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("PeriodeBis", 4, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("SchluesselVon", 5, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("SchluesselBis", 6, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("BelastungAuf", 7, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("DurchgefuehrtAm", 8, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
			// Journal is Int32 and sets the fifth argument; JournalAlt below does the same but as
			// Int16.
			info.AddColumn("Journal", 9, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Datenart", 10, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("DatenartSchluessel", 11, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("JournalAlt", 12, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// ProtID here is Int16 like the leading column of KHKUmlageProtokoll, but in this table it
		/// is an ordinary column with no flags set.
		/// </summary>
		public static ITableInfo GetInfoUmlageProtokollDetail()
		{
			ITableInfo info = new TableInfo("KHKUmlageProtokollDetail", true, true);
			// Besides the Timestamp columns, ID is the only column in the file with the third
			// argument true, and the only one with the eleventh true. It sets the sixth but not
			// the ninth argument, unlike the other leading ID columns.
			info.AddColumn("ID", 0, true, 0, false, true, false, false, false, false, true, false, typeof(Int32));
			info.AddColumn("ProtID", 1, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			// This Mandant breaks the pattern of all other Mandant columns by setting the fifth
			// argument and leaving the sixth false. It keeps the tenth argument true.
			info.AddColumn("Mandant", 2, false, 0, true, false, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("SchrittID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			// Konto and Gegenkonto both carry 20, and each is followed by a Bezeichnung column
			// carrying 90 with the fifth argument true.
			info.AddColumn("Konto", 4, false, 20, false, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("KontoBezeichnung", 5, false, 90, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Gegenkonto", 6, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("GegenkontoBezeichnung", 7, false, 90, true, false, false, false, false, false, false, false, typeof(String));
			// Betrag is Decimal, like Anteil in KHKUmlageZielkosten and Verrechnungspreis in
			// KHKUmlageSchritt.
			info.AddColumn("Betrag", 8, false, 0, false, false, false, false, false, false, false, false, typeof(Decimal));
			info.AddColumn("Periode", 9, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Art", 10, false, 0, false, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("PeriodeQuelle", 11, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Timestamp", 12, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// The first three columns, Von, SchrittID and Mandant, set the sixth argument. Bis repeats
		/// the String type and the 20 of Von but without that flag.
		/// </summary>
		public static ITableInfo GetInfoUmlageSchluessel()
		{
			ITableInfo info = new TableInfo("KHKUmlageSchluessel", true, true);
			info.AddColumn("Von", 0, false, 20, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("SchrittID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Bis", 3, false, 20, false, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// With seventeen columns at positions 0 through 16, this is the widest table in the file.
		/// Only SchrittID leads with the ninth argument, and PlanID appears here as a plain Int16.
		/// </summary>
		public static ITableInfo GetInfoUmlageSchritt()
		{
			ITableInfo info = new TableInfo("KHKUmlageSchritt", true, true);
			info.AddColumn("SchrittID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int16));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Reihenfolge", 2, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("PlanID", 3, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Bezeichnung", 4, false, 50, false, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Quellkosten", 5, false, 20, false, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Verteilungsart", 6, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			// From Verteilungsumfang onward, every column before Timestamp sets the fifth
			// argument. Reihenfolge, PlanID, Bezeichnung, Quellkosten and Verteilungsart before it
			// leave that flag false.
			info.AddColumn("Verteilungsumfang", 7, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
			info.AddColumn("EntlastungsKostenart", 8, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("BelastungsKostenart", 9, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Periodengewichtung", 10, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Periodenaufteilung", 11, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Verrechnungspreis", 12, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
			info.AddColumn("VerrechnungsSchluessel", 13, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			// Same Memo pattern as in KHKUmlagePlan: 0 in the fourth argument and the twelfth
			// argument true.
			info.AddColumn("Memo", 14, false, 0, true, false, false, false, false, false, false, true, typeof(String));
			// At 255, Buchungstext has the largest fourth-argument value in the file.
			info.AddColumn("Buchungstext", 15, false, 255, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 16, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// Four leading columns set the sixth argument, with Mandant placed fourth instead of
		/// second as in most tables. The fourth argument of Zielkosten matches the 20 of
		/// Quellkosten in KHKUmlageSchritt.
		/// </summary>
		public static ITableInfo GetInfoUmlageZielkosten()
		{
			ITableInfo info = new TableInfo("KHKUmlageZielkosten", true, true);
			info.AddColumn("Periode", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Zielkosten", 1, false, 20, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("SchrittID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Mandant", 3, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Anteil", 4, false, 0, false, false, false, false, false, false, false, false, typeof(Decimal));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// Variante is String with 10 and sets the sixth argument. KHKVariantenAuspraegungen and
		/// KHKVariantenTexte reuse the same name, type and number.
		/// </summary>
		public static ITableInfo GetInfoVarianten()
		{
			ITableInfo info = new TableInfo("KHKVarianten", true, true);
			info.AddColumn("Variante", 0, false, 10, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Auspraegungen", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
			// BezAuspraegung1 and BezAuspraegung2 carry 30, which is also the value of the
			// Auspraegung columns in the other Varianten tables.
			info.AddColumn("BezAuspraegung1", 4, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("BezAuspraegung2", 5, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Aktiv", 6, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("WSIstGeaendert", 7, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			// All three WSGuid columns carry 36 and set the fifth argument, as do the two WSGuid
			// columns of KHKVariantenAuspraegungen.
			info.AddColumn("WSGuidVariantenvorlage", 8, false, 36, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("WSGuidAuspraegung1", 9, false, 36, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("WSGuidAuspraegung2", 10, false, 36, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 11, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// AuspraegungID is Int32 here, as in KHKVariantenAuspraegungen, but without the ninth
		/// argument. Together with Mandant it forms the two sixth-argument columns.
		/// </summary>
		public static ITableInfo GetInfoVariantenAnzeigeTexte()
		{
			ITableInfo info = new TableInfo("KHKVariantenAnzeigeTexte", true, true);
			info.AddColumn("AuspraegungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			// AuspraegungText carries 130, twice the 65 given to each of the two columns that
			// follow.
			info.AddColumn("AuspraegungText", 2, false, 130, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Auspraegung1Text", 3, false, 65, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Auspraegung2Text", 4, false, 65, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// AuspraegungID leads with the ninth argument set. Variante at position 2 is a plain
		/// column, unlike its leading role in KHKVarianten.
		/// </summary>
		public static ITableInfo GetInfoVariantenAuspraegungen()
		{
			ITableInfo info = new TableInfo("KHKVariantenAuspraegungen", true, true);
			info.AddColumn("AuspraegungID", 0, false, 0, false, true, false, false, true, false, false, false, typeof(Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Variante", 2, false, 10, false, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Auspraegung1", 3, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			// Sortierung1 and Sortierung2 are nullable-flagged Int32 columns that each follow
			// their Auspraegung String column.
			info.AddColumn("Sortierung1", 4, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Auspraegung2", 5, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Sortierung2", 6, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("WSGuidAuspraegung1", 7, false, 36, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("WSGuidAuspraegung2", 8, false, 36, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 9, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// Sprache is a third leading column with the sixth argument set and carries 3. The same
		/// applies to KHKVariantenTexte.
		/// </summary>
		public static ITableInfo GetInfoVariantenAuspraegungenTexte()
		{
			ITableInfo info = new TableInfo("KHKVariantenAuspraegungenTexte", true, true);
			info.AddColumn("AuspraegungID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Sprache", 2, false, 3, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Auspraegung1", 3, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Auspraegung2", 4, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// This table has the same shape as KHKVariantenAuspraegungenTexte, except that it leads
		/// with Variante (String, 10) instead of AuspraegungID and names its columns
		/// BezAuspraegung.
		/// </summary>
		public static ITableInfo GetInfoVariantenTexte()
		{
			ITableInfo info = new TableInfo("KHKVariantenTexte", true, true);
			info.AddColumn("Variante", 0, false, 10, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Sprache", 2, false, 3, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("BezAuspraegung1", 3, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("BezAuspraegung2", 4, false, 30, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// GueltigVon and GueltigBis are DateTime columns that leave the fifth argument false,
		/// while Bezeichnung sets it.
		/// </summary>
		public static ITableInfo GetInfoVerpackungen()
		{
			ITableInfo info = new TableInfo("KHKVerpackungen", true, true);
			info.AddColumn("Verpackung", 0, false, 20, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Bezeichnung", 2, false, 50, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("GueltigVon", 3, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
			info.AddColumn("GueltigBis", 4, false, 0, false, false, false, false, false, false, false, false, typeof(DateTime));
			info.AddColumn("Timestamp", 5, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// Verpackung repeats String with 20 from KHKVerpackungen. Here it is joined by
		/// Inhaltsstoff and Mandant as three sixth-argument columns.
		/// </summary>
		public static ITableInfo GetInfoVerpackungenInhaltsstoffe()
		{
			ITableInfo info = new TableInfo("KHKVerpackungenInhaltsstoffe", true, true);
			info.AddColumn("Verpackung", 0, false, 20, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Inhaltsstoff", 1, false, 10, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Mandant", 2, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			// MengeInGramm is Decimal and the only column besides Timestamp that is not part of
			// the leading group.
			info.AddColumn("MengeInGramm", 3, false, 0, true, false, false, false, false, false, false, false, typeof(Decimal));
			info.AddColumn("Timestamp", 4, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// This is the only table in the file where Mandant is added first, at position 0.
		/// VersandID and BelId follow it as the other sixth-argument columns.
		/// </summary>
		public static ITableInfo GetInfoVersandBelegeVKBelege()
		{
			ITableInfo info = new TableInfo("KHKVersandBelegeVKBelege", true, true);
			info.AddColumn("Mandant", 0, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("VersandID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("BelId", 2, false, 0, false, true, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Belegnummer", 3, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Belegart", 4, false, 50, true, false, false, false, false, false, false, false, typeof(String));
			// Archiv is Int16 with no flags set, while Belegnummer and Belegart before it set the
			// fifth argument.
			info.AddColumn("Archiv", 5, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Timestamp", 6, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}

		/// <summary>
		/// The table leads with Vertreternummer (String, 10) and Mandant, followed by twelve
		/// further columns up to position 13 for Timestamp.
		/// </summary>
		public static ITableInfo GetInfoVertreter()
		{
			ITableInfo info = new TableInfo("KHKVertreter", true, true);
			info.AddColumn("Vertreternummer", 0, false, 10, false, true, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(Int16));
			info.AddColumn("Personalnummer", 2, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Provisionsgruppe", 3, false, 10, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Kostenstelle", 4, false, 20, true, false, false, false, false, false, false, false, typeof(String));
			// IstProvision, IstHandelsvertreter and Aktiv are Int16 columns with the fifth
			// argument false, the same as Aktiv in KHKVarianten.
			info.AddColumn("IstProvision", 5, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("IstHandelsvertreter", 6, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Steuercode", 7, false, 0, true, false, false, false, false, false, false, false, typeof(Int16));
			// The third Memo column in the file, with the same 0 and twelfth-argument pattern as
			// the other two.
			info.AddColumn("Memo", 8, false, 0, true, false, false, false, false, false, false, true, typeof(String));
			info.AddColumn("Matchcode", 9, false, 50, true, false, false, false, false, false, false, false, typeof(String));
			info.AddColumn("Aufnahme", 10, false, 0, true, false, false, false, false, false, false, false, typeof(DateTime));
			info.AddColumn("Adresse", 11, false, 0, true, false, false, false, false, false, false, false, typeof(Int32));
			info.AddColumn("Aktiv", 12, false, 0, false, false, false, false, false, false, false, false, typeof(Int16));
			info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(Byte[]));
			return info;
		}
	}
}

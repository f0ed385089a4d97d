#pragma warning disable CS1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// tKHKBuchungserfassungAbschluss
	public partial class MainEntityTableInfo
	{
		/// <summary>
		/// Static and parameterless, and its AddColumn calls use the same argument layout as the
		/// other GetInfo methods of this partial class.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempBuchungserfassungAbschluss()
		{
			// ID, Mandant and Journal are the leading columns, with the fifth argument false and
			// the sixth true, and only Mandant has the tenth flag set. KtoSollTyp, KtoHabenTyp,
			// Uebernommen, Fehler, Warnung and Uebernehmen set both the fifth and the sixth
			// argument false, unlike the other body columns. String sizes range from 2 for
			// Steuerart and 3 for Buchungswaehrung up to 255 for Buchungstext. Buchungsmemo is the
			// only string with size 0 and the twelfth flag.
			Renlarex.OfficeLine.Data.Schema.ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("tKHKBuchungserfassungAbschluss", true, true);
			{ info.AddColumn("ID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Mandant", 1, false, 0, false, true, false, false, false, true, false, false, typeof(short)); }
			{ info.AddColumn("Journal", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Tan", 3, false, 0, true, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Buchungsdatum", 4, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime)); }
			{ info.AddColumn("KtoSoll", 5, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KtoSollTyp", 6, false, 0, false, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("KtoHaben", 7, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KtoHabenTyp", 8, false, 0, false, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Belegdatum", 9, false, 0, true, false, false, false, false, false, false, false, typeof(System.DateTime)); }
			{ info.AddColumn("Belegnummer", 10, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("Buchungsbetrag", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("Buchungswaehrung", 12, false, 3, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("Steuerart", 13, false, 2, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("Steuercode", 14, false, 0, true, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Buchungstext", 15, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("AkzSoll", 16, false, 50, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("AkzHaben", 17, false, 50, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KstStelleSoll", 18, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KstTraegerSoll", 19, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KstStelleHaben", 20, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KstTraegerHaben", 21, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("Buchungsmemo", 22, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("Bilanzposition", 23, false, 0, true, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Uebernommen", 24, false, 0, false, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Fehler", 25, false, 0, false, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Warnung", 26, false, 0, false, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Uebernehmen", 27, false, 0, false, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Timestamp", 28, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); }
			// Timestamp, at position 28, is the last entry and the only one with the third and
			// eighth flags set and the type byte[].
			return info;
		}
	}
}

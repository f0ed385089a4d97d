#pragma warning disable CS1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// tKHKBuchungserfassungAkz
	public partial class MainEntityTableInfo
	{
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempBuchungserfassungAkz()
		{
			// The four leading columns, ConnID, Erfassung, Akz and Mode, take the fifth argument
			// false and the sixth true, with Akz sized 50 and Mode sized 1. Memo is the only
			// string with size 0 and the twelfth flag.
			Renlarex.OfficeLine.Data.Schema.ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("tKHKBuchungserfassungAkz", true, true);
			{ info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Erfassung", 1, false, 0, false, true, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Akz", 2, false, 50, false, true, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("Mode", 3, false, 1, false, true, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("Rest", 4, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("Betrag", 5, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("Memo", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("Timestamp", 7, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); }
			// Timestamp, at 7, closes the list as the only byte[] column with the third and eighth
			// flags set.
			return info;
		}
	}
}

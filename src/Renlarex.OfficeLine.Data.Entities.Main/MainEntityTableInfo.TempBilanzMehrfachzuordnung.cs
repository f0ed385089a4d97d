#pragma warning disable CS1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// tKHKBilanzMehrfachzuordnung
	public partial class MainEntityTableInfo
	{
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempBilanzMehrfachzuordnung()
		{
			// Only ConnID and ID take the fifth argument false and the sixth true. KontoBisOrig
			// and KontoVonOrig have size 20. Their Konflikt counterparts and both PositionsName
			// columns have size 0 and the twelfth flag set.
			Renlarex.OfficeLine.Data.Schema.ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("tKHKBilanzMehrfachzuordnung", true, true);
			{ info.AddColumn("ConnID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("ID", 1, false, 0, false, true, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("SaldoOrig", 2, false, 0, true, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("KontoBisOrig", 3, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KontoVonOrig", 4, false, 20, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("PositionsNameKonflikt", 5, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("PositionsNameOrig", 6, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("SaldoKonflikt", 7, false, 0, true, false, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("KontoBisKonflikt", 8, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("KontoVonKonflikt", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("PosID", 10, false, 0, true, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("AnzeigeOrig", 11, false, 0, true, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("AnzeigeKonflikt", 12, false, 0, true, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Timestamp", 13, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); }
			// Timestamp, at 13, is the only column with the third and eighth flags set, and no
			// column here sets the tenth flag.
			return info;
		}
	}
}

#pragma warning disable CS1591

namespace Renlarex.OfficeLine.Data.Entities.Main
{
	// tKHKBilanzKontenNachweis
	public partial class MainEntityTableInfo
	{
		/// <summary>
		/// Static and parameterless, so it needs no MainEntityTableInfo instance. It sits in the
		/// partial class beside the other GetInfo methods shown here, and they all build their
		/// TableInfo the same way. The column list falls into blocks. First come six leading
		/// columns, PositionID through ConnID. Then ID and the two 255-size name strings, then
		/// eight repeated groups of seven value columns. After those come eight DavonWert strings,
		/// five strings with size 0, and finally Timestamp.
		/// </summary>
		public static Renlarex.OfficeLine.Data.Schema.ITableInfo GetInfoTempBilanzKontenNachweis()
		{
			// Group n of the repeated value columns starts at position 10 + 7 × (n − 1). For n = 3
			// that gives 24, which is ValuePeriode3, and positions 25 to 30 then hold
			// ValueVergleich3, ValueDavon3, FormelValuePeriode3, FormelErrorMsgPeriode3,
			// FormelValueVergleich3 and FormelErrorMsgVergleich3. Group 8 therefore ends at 65 and
			// DavonWert1 starts at 66. Positions run 0 to 79 in call order, so a column inserted
			// in the middle puts every later number out of step with its call unless those numbers
			// are changed too. The extra braces around each call only open empty scopes and change
			// nothing.
			Renlarex.OfficeLine.Data.Schema.ITableInfo info = new Renlarex.OfficeLine.Data.Schema.TableInfo("tKHKBilanzKontenNachweis", true, true);
			{ info.AddColumn("PositionID", 0, false, 0, false, true, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("SaKto", 1, false, 30, false, true, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelID", 2, false, 0, false, true, false, false, false, false, false, false, typeof(short)); }
			{ info.AddColumn("Bericht", 3, false, 0, false, true, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("Mandant", 4, false, 0, false, true, false, false, false, true, false, false, typeof(short)); }
			{ info.AddColumn("ConnID", 5, false, 0, false, true, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("ID", 6, false, 0, true, false, false, false, false, false, false, false, typeof(int)); }
			{ info.AddColumn("PositionName", 7, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelName", 8, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelText", 9, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("ValuePeriode1", 10, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich1", 11, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon1", 12, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode1", 13, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode1", 14, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich1", 15, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich1", 16, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode2", 17, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich2", 18, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon2", 19, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode2", 20, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode2", 21, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich2", 22, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich2", 23, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode3", 24, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich3", 25, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon3", 26, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode3", 27, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode3", 28, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich3", 29, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich3", 30, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode4", 31, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich4", 32, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon4", 33, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode4", 34, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode4", 35, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich4", 36, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich4", 37, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode5", 38, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich5", 39, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon5", 40, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode5", 41, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode5", 42, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich5", 43, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich5", 44, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode6", 45, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich6", 46, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon6", 47, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode6", 48, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode6", 49, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich6", 50, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich6", 51, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode7", 52, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich7", 53, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon7", 54, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode7", 55, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode7", 56, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich7", 57, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich7", 58, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("ValuePeriode8", 59, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueVergleich8", 60, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("ValueDavon8", 61, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelValuePeriode8", 62, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgPeriode8", 63, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("FormelValueVergleich8", 64, false, 0, true, false, false, false, false, false, false, false, typeof(decimal)); }
			{ info.AddColumn("FormelErrorMsgVergleich8", 65, false, 10, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert1", 66, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert2", 67, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert3", 68, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert4", 69, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert5", 70, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert6", 71, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert7", 72, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("DavonWert8", 73, false, 255, true, false, false, false, false, false, false, false, typeof(string)); }
			{ info.AddColumn("KostenstellenText1", 74, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("KostenstellenText2", 75, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("KostenstellenText3", 76, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("KostenstellenText4", 77, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("KostenstelleUeberschrift", 78, false, 0, true, false, false, false, false, false, false, true, typeof(string)); }
			{ info.AddColumn("Timestamp", 79, true, 0, false, false, false, true, false, false, false, false, typeof(byte[])); }
			// At this point the object holds all 80 entries. The six leading columns take the
			// fifth argument false and the sixth true, and every column from ID to
			// KostenstelleUeberschrift takes the reverse. Only Mandant sets the tenth flag. The
			// twelfth flag is set only on FormelText, the four KostenstellenText columns and
			// KostenstelleUeberschrift, all strings with size 0. Timestamp alone has the third and
			// eighth flags set and the type byte[]. The instance is returned as built, with no
			// check that names or positions are unique.
			return info;
		}
	}
}

/*
 * MacroParametersBase gives each macro parameter class a Sender. AddRecentListEntryParameters adds
 * a field name and two key/matchcode pairs.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class MacroParametersBase
	{
		public MacroHandler Sender { get; set; }
	}

	public class AddRecentListEntryParameters : MacroParametersBase
	{
		public string FieldName { get; set; }

		public string Key1 { get; set; }
		public string Matchcode1 { get; set; }
		public string Key2 { get; set; }
		public string Matchcode2 { get; set; }

	}
}

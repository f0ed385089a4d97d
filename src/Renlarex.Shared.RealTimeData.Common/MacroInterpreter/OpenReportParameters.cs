/*
 * Names a report by PartKey with an ApplicationContext and input NamedParameters. A flag can
 * suppress the selection dialog.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class OpenReportParameters : MacroParametersBase
	{
		public string PartKey { get; set; }
		public ApplicationContext Context { get; set; }
		public NamedParameters InParameters { get; set; }
		public bool SuppressSelectionDialog { get; set; }
	}
}

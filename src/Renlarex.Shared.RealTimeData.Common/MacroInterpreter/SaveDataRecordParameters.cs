/*
 * Holds a flag for whether to show a question, a short Buttons value and a Cancel flag.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class SaveDataRecordParameters : MacroParametersBase
	{
		public bool ShowQuestion { get; set; }
		public short Buttons { get; set; }
		public bool Cancel { get; set; }
	}
}

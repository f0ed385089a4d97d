/*
 * Holds three key values for a record to load, plus a writable Cancel flag.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class LoadDataRecordParameters : MacroParametersBase
	{
		public bool Cancel { get; set; }
		public string Key1Value { get; set; }
		public string Key2Value { get; set; }
		public string Key3Value { get; set; }
	}
}

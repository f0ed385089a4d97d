/*
 * Pairs a field name with an item Count for a field-item-count macro call.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class GetFieldItemCountParameters : MacroParametersBase
	{
		public string FieldName { get; set; }
		public int Count { get; set; }
	}
}

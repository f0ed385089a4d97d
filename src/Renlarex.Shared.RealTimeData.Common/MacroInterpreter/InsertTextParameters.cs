/*
 * Carries a field name and the text to insert for an insert-text macro call.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class InsertTextParameters : MacroParametersBase
	{
		public string FieldName { get; set; }
		public string Text { get; set; }
	}
}

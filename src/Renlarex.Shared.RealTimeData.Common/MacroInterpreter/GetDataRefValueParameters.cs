/*
 * Names a field and column and carries a Value with its DataType plus an Error text. All of them
 * are public read-write properties.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class GetDataRefValueParameters : MacroParametersBase
	{
		public string FieldName { get; set; }
		public string Column { get; set; }
		public object Value { get; set; }
		public Enumerations.DataTypeSimple DataType { get; set; }
		public string Error { get; set; }
	}
}

/*
 * Describes a record search by FullName with three key values, each paired with a
 * DataTypeDataRecord type. HasKey2 and HasKey3 are separate booleans for the second and third
 * keys, and Cancel is writable.
 */
using Renlarex.Shared.RealTimeData.Common.MacroInterpreter;

namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class SearchDataRecordParameters : MacroParametersBase
	{
		public string FullName { get; set; }
		public string Key1Value { get; set; }
		public string Key2Value { get; set; }
		public string Key3Value { get; set; }
		public bool HasKey2 { get; set; }
		public bool HasKey3 { get; set; }
		public bool Cancel { get; set; }
		public Enumerations.DataTypeDataRecord Key1DataType { get; set; }
		public Enumerations.DataTypeDataRecord Key2DataType { get; set; }
		public Enumerations.DataTypeDataRecord Key3DataType { get; set; }
	}
}

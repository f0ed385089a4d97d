/*
 * Holds an error message, the field it concerns and detail text for a message-list call.
 */
namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class ErrorToMessageListParameters : MacroParametersBase
	{
		public string Message { get; set; }
		public string Fieldname { get; set; }
		public string DetailText { get; set; }
	}
}

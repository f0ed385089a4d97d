/*
 * Info-message counterpart of ErrorToMessageListParameters, with the same Message, Fieldname and
 * DetailText properties.
 */
namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	public class InfoToMessageListParameters : MacroParametersBase
	{
		public string Message { get; set; }
		public string Fieldname { get; set; }
		public string DetailText { get; set; }
	}
}

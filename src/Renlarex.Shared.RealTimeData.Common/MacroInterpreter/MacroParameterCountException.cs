namespace Renlarex.Shared.RealTimeData.Common.MacroInterpreter
{
	/// <summary>
	/// An exception, which indicates that the number of passed parameters does not fit the expected number of parameters. 
	/// </summary>
	public class MacroParameterCountException: MacroException
	{
		/// <summary>
		/// Creates the exception with the given message.
		/// </summary>
		/// <param name="message">A message that indicates some further information</param>
		public MacroParameterCountException(string message): base(message) {
		}
	}
}

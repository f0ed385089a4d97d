/*
 * Orders trace severities from None through Verbose; Info aliases Information.
 */
namespace Renlarex.Core.Diagnostics.ETW
{
	internal enum TraceLevel
	{
		None = 0,
		Fatal,
		Error,
		Warning,
		Information,
		Info = Information,
		Verbose
	}
}

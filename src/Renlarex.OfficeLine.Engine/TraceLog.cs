/*
 * Holds a single static logger for the engine, created once when the class is first initialized.
 */
namespace Renlarex.OfficeLine.Engine
{
	internal static class TraceLog
	{
		internal static readonly Renlarex.Core.Logging.ILogger Logger = Renlarex.Core.Logging.LogManager.GetLogger("OfficeLine", "Engine");
	}
}

namespace Renlarex.Core.UnifiedExceptionHandling
{
  using Renlarex.Core.Logging;

  /// <summary>
  /// Kind of an event reported through <see cref="ExceptionManager.ReportEvent"/>.
  /// </summary>
  public enum EntryTypes
  {
    Error = 1,
    Warning = 2,
    Information = 4
  }

  /// <summary>
  /// Reports events of the protection code to the log.
  /// </summary>
  public static class ExceptionManager
  {
    private static readonly ILogger _logger = LogManager.GetLogger("Renlarex.OfficeLine", "Internal");

    public static void ReportEvent(EntryTypes entryType, string message)
    {
      switch (entryType)
      {
        case EntryTypes.Error:
          _logger.Error(message);
          break;
        case EntryTypes.Warning:
          _logger.Warning(message);
          break;
        default:
          _logger.Information(message);
          break;
      }
    }
  }
}

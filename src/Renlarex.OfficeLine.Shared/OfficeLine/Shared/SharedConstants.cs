/*
 * Collects integer codes for the assembly version and for task, parameter bag and DCM failures.
 * Being internal, they are visible only within this assembly.
 */
namespace Renlarex.OfficeLine.Shared
{
  /////////////////////////////////////////////////////////////////
  //
  // Shared constants
  //
  /////////////////////////////////////////////////////////////////
  internal static class SharedConstants
  {
    internal const int AssemblyVersionNumber      = 1100;
    internal const int TaskCreateErrorNumber      = 1101;
    internal const int TaskPropertyErrorNumber    = 1202;
    /// <summary>
    /// Codes 1140 to 1142 form a run for the parameter bag and DCM errors.
    /// </summary>
    internal const int ParameterBagTypErrorNumber = 1140;
    internal const int DCMDispatcherExecuteErrorNumber = 1141;
    internal const int DCMDefinitionsLoadErrorNumber = 1142;
  }
}

/*
 * Declares a unit of work whose Execute returns success as a bool.
 */
namespace Renlarex.OfficeLine.Shared
{
  public interface ITask
  {
    bool Execute();
  }
}

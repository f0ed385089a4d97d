/*
 * Brackets a batch: BeginBatch starts it, and CommitBatch or RollbackBatch ends it.
 */
namespace Renlarex.Settings.OfficeLine
{
  public interface IXmlRegistryBatch
  {
    void BeginBatch();
    void CommitBatch();
    void RollbackBatch();
  }
}

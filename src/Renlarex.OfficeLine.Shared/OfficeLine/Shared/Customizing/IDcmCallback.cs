/*
 * Declares a callback whose Entry takes a list context and returns a bool.
 */
namespace Renlarex.OfficeLine.Shared.Customizing
{
  public interface IDcmCallback
  {
    bool Entry(IDcmContext context);
  }
}

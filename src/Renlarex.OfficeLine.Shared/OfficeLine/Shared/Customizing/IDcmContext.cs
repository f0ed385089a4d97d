/*
 * Describes the list a customizing callback runs for, and whether the server runs on .NET.
 */
namespace Renlarex.OfficeLine.Shared.Customizing
{
  public interface IDcmContext
  {
    string Listname { get; }

    Renlarex.OfficeLine.Shared.Customizing.DcmDefinitionManager.DcmListId ListId { get; }

    bool ServerIsDotNet { get; }
    
  }
}

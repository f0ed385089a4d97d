/*
 * Supplies the search definition for a class name, user name and application id.
 */
namespace Renlarex.OfficeLine.Engine.AdvancedSearch
{
    public interface IAdvancedSearchDefinitionProvider
    {
        AdvancedSearchDefinition GetDefinition(string className, string userName, string applicationId);
    }
}

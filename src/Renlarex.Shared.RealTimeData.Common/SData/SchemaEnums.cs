// Stands for the SData schema enums of the product's own SData library, which is not in the tree.
// Only the members 031 names are written.
namespace Renlarex.Shared.SData.Schema
{
    /// <summary>
    /// How a property relates to the resource that holds it.
    /// </summary>
    public enum Relationship
    {
        None,
        /// <summary>
        /// The related payload is embedded in the resource.
        /// </summary>
        Embed
    }

    /// <summary>
    /// Batching support that a resource kind announces.
    /// </summary>
    public enum BatchingMode
    {
        None
    }
}

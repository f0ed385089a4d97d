/*
 * Describes the outcome of a data action: a status, its messages, and whether data came back; the
 * generic form adds a typed container element.
 */
namespace Renlarex.Core.Data
{
    public interface IDataActionResult
    {
        DataActionResultStatus Status { get; set; }
        DataActionResultMessages Messages { get; set; }

        bool HasData { get; }
        bool Success { get; }
    }

    public interface IDataActionResult<T> : IDataActionResult where T : class, IDataContainerElement
    {
        T Data { get; set; }
    }
}

/*
 * Pairs a result of type T with its access state.
 */
namespace Renlarex.OfficeLine.Data
{
    public interface IDataAccessResult<T>
    {
        T ReturnedResult { get; set; }
        IDataAccessResultState State { get; set; }
    }
}

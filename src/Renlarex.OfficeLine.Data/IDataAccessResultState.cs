/*
 * Outcome of a data access: a success flag, the count of affected items, the failure reason and
 * any exception.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    public interface IDataAccessResultState
    {
        bool IsSucceeded { get; set; }
        int ItemsAffected { get; set; }
        DataAccessReasonForFailure ReasonForFailure { get; set; }
        Exception ExceptionOccurred { get; set; }
    }
}

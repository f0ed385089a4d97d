/*
 * Reasons a data access can report for failing, with None as 0.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;

    public enum DataAccessReasonForFailure
    {
        None = 0,
        Exception,
        Concurrency,
        ReadOnly,
        InvalidData,
        NothingFound
    }
}

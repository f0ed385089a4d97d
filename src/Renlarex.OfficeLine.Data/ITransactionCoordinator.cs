namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Counts the nesting of transactions for the connections enlisted with it and starts, commits
    /// or rolls back the provider transaction through the connection.
    /// </summary>
    public interface ITransactionCoordinator
    {
        GenericConnection CurrentActiveConnection { get; }
        int TransactionLevel { get; }
        bool PendingRollback(GenericConnection dataConnection);
        void BeginTransaction(GenericConnection dataConnection);
        void CommitTransaction(GenericConnection dataConnection);
        void RollbackTransaction(GenericConnection dataConnection);
        bool HasPendingConcurrentTransaction(GenericConnection dataConnection);
    }
}

/*
 * Counts nested BeginTransaction calls on one connection, so only the outermost begin, commit or
 * rollback reaches the connection's transaction handlers. An inner rollback marks the transaction
 * for rollback, and the outer commit then throws instead of committing. When transactions are
 * disabled at construction, every begin, commit and rollback returns without effect.
 */
namespace Renlarex.OfficeLine.Data
{
    public class DetachedTransactionCoordinator : ITransactionCoordinator
    {
        #region Private & internal members

        private bool _transactionsAllowed;
        private int _transactionLevel;
        private bool _pendingRollback;
        private GenericConnection _currentConnection;

        #endregion

        #region Public constructors

        public DetachedTransactionCoordinator(bool transactionsAllowed)
        {
            _transactionsAllowed = transactionsAllowed;
        }

        #endregion

        #region ITransactionCoordinator Members

        public GenericConnection CurrentActiveConnection => _currentConnection;

        /// <summary>
        /// The argument is ignored, and the flag is reported only while a connection is tracked.
        /// </summary>
        public bool PendingRollback(GenericConnection dataConnection)
        {
            if (_currentConnection == null) return false;

            return _pendingRollback;
        }

        /// <summary>
        /// Each call replaces the tracked connection, but only a call at level 0 starts a real
        /// transaction.
        /// </summary>
        public void BeginTransaction(GenericConnection dataConnection)
        {
            if (dataConnection == null) throw DataExceptionManager.ArgumentNull("dataConnection");

            if (_transactionsAllowed == false) return;

            _currentConnection = dataConnection;

            if (_transactionLevel == 0)
            {
                dataConnection.BeginTransactionHandler();
            }

            _transactionLevel++;
        }

        /// <summary>
        /// For example, Begin and Begin reach level 2, a Commit drops to 1 without committing, and
        /// a Commit at level 1 commits and clears the connection. If a rollback is pending, the
        /// level-1 commit throws before decrementing, which leaves level 1 and the transaction open
        /// so the caller can still roll back.
        /// </summary>
        public void CommitTransaction(GenericConnection dataConnection)
        {
            if (_transactionsAllowed == false) return;

            if (_currentConnection == null) return;

            if (_transactionLevel == 1)
            {
                if (_pendingRollback) throw DataExceptionManager.TransactionPendingRollback();

                if (dataConnection == null) throw DataExceptionManager.ArgumentNull("dataConnection");

                dataConnection.CommitTransactionHandler();
                _currentConnection = null;
            }

            if (_transactionLevel > 0)
            {
                _transactionLevel--;
            }
        }

        /// <summary>
        /// An inner rollback at level 2 only sets the pending flag and drops to level 1. The
        /// rollback at level 1 then rolls back for real and clears both the flag and the tracked
        /// connection.
        /// </summary>
        public void RollbackTransaction(GenericConnection dataConnection)
        {
            if (_transactionsAllowed == false) return;

            if (_currentConnection == null) return;
            if (_transactionLevel == 1)
            {
                if (dataConnection == null) throw DataExceptionManager.ArgumentNull("dataConnection");

                dataConnection.RollbackTransactionHandler();
                _pendingRollback = false;
                _currentConnection = null;
            }
            else
            {
                _pendingRollback = (_transactionLevel > 0);
            }

            if (_transactionLevel > 0)
            {
                _transactionLevel--;
            }
        }

        public bool HasPendingConcurrentTransaction(GenericConnection dataConnection) => false;

        public int TransactionLevel => _transactionLevel;
        #endregion
    }
}

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Device-wide coordinator shared by the device's primary connections. It counts nested
    /// transactions like the <see cref="DetachedTransactionCoordinator"/>, but a transaction
    /// belongs to the connection that began it: while it is open, the device's other connections
    /// report a pending concurrent transaction and may not begin one of their own.
    /// </summary>
    public class ExcludingTransactionCoordinator : ITransactionCoordinator
    {
        private bool _transactionsAllowed;
        private int _transactionLevel;
        private bool _pendingRollback;
        private GenericConnection _currentConnection;

        public ExcludingTransactionCoordinator(bool transactionsAllowed)
        {
            _transactionsAllowed = transactionsAllowed;
        }

        /// <summary>
        /// From now on begin, commit and rollback do nothing, as if transactions were not allowed.
        /// </summary>
        public void SwitchTransactionsOff()
        {
            _transactionsAllowed = false;
        }

        public GenericConnection CurrentActiveConnection => _currentConnection;

        public int TransactionLevel => _transactionLevel;

        public bool PendingRollback(GenericConnection dataConnection)
        {
            if (_currentConnection == null) return false;

            return _pendingRollback;
        }

        public void BeginTransaction(GenericConnection dataConnection)
        {
            if (dataConnection == null) throw DataExceptionManager.ArgumentNull("dataConnection");

            if (_transactionsAllowed == false) return;

            // Only the connection that owns the open transaction may nest further levels.
            if (HasPendingConcurrentTransaction(dataConnection)) throw DataExceptionManager.TransactionMultiConnection();

            _currentConnection = dataConnection;

            if (_transactionLevel == 0)
            {
                dataConnection.BeginTransactionHandler();
            }

            _transactionLevel++;
        }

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

        /// <summary>
        /// True while another connection than the given one holds the open transaction.
        /// </summary>
        public bool HasPendingConcurrentTransaction(GenericConnection dataConnection)
        {
            return _currentConnection != null && !ReferenceEquals(_currentConnection, dataConnection);
        }
    }
}

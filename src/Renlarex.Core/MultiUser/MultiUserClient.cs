/*
 * Wraps one MultiUserServiceConnection that is created on the first OpenConnection and reused
 * afterwards, so semaphores and notifications all go through the same service id. Opening again
 * closes the earlier connection first, which releases whatever it held at the service. Calls that
 * need the service go through OpenedConnection and throw before any open, while Close,
 * ChangeUserContext and Dispose then do nothing.
 */
using System;

namespace Renlarex.Core.MultiUser
{
    /// <summary>
    /// A client of the multi-user service: one connection, with semaphores and notifications
    /// taken through it.
    /// </summary>
    public class MultiUserClient : ISemaphoreService, INotificationService, IDisposable
    {
        /// <summary>
        /// Null until the first OpenConnection; kept after a failed open so its State and
        /// Parameters tell why.
        /// </summary>
        public MultiUserServiceConnection Connection { get; private set; }

        public MultiUserConnectionState OpenConnection(MultiUserConnectionParameter parameters)
        {
            if (Connection == null)
            {
                Connection = new MultiUserServiceConnection();
            }
            else
            {
                // Close sets State back to None; without it TryOpen would see ConnectedImClient
                // and return true without connecting with the new parameters.
                Connection.Close();
            }
            // A refusal or transport failure leaves the reason in Connection.State, e.g.
            // ConnectionFailed when the server cannot be reached.
            return Connection.TryOpen(parameters) ? MultiUserConnectionState.Success : Connection.State;
        }

        public void Close()
        {
            if (Connection != null)
            {
                Connection.Close();
            }
        }

        public void ChangeUserContext(string userId)
        {
            if (Connection != null)
            {
                Connection.ChangeUserContext(userId);
            }
        }

        public Semaphore AquireSemaphore(string name, string atom, SemaphoreLockMode mode)
        {
            return Semaphore.AquireSemaphore(OpenedConnection, name, atom, mode);
        }

        public Semaphore AquireSemaphore(string name, SemaphoreLockMode mode)
        {
            return AquireSemaphore(name, string.Empty, mode);
        }

        public SemaphoreContext CreateSemaphoreContext()
        {
            return new SemaphoreContext(this);
        }

        public ISemaphoreProvider SemaphoreProvider
        {
            // Null until OpenConnection has run, unlike the members that go through
            // OpenedConnection.
            get { return Connection; }
        }

        public Notification SubscribeNotification(string name)
        {
            return Notification.Subscribe(OpenedConnection, name);
        }

        public void TriggerNotification(string name)
        {
            OpenedConnection.Trigger(name);
        }

        public INotificationProvider NotificationProvider
        {
            get { return Connection; }
        }

        public void Dispose()
        {
            if (Connection != null)
            {
                Connection.Dispose();
            }
        }

        /// <summary>
        /// Only guards against a connection never created; a closed one is returned, and its calls
        /// then throw MultiUserException naming the state.
        /// </summary>
        private MultiUserServiceConnection OpenedConnection
        {
            get
            {
                if (Connection == null)
                {
                    throw new MultiUserException("No connection to the multi-user service has been opened.");
                }
                return Connection;
            }
        }
    }
}

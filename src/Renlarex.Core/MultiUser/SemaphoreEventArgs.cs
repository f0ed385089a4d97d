/*
 * Event data carrying the single Semaphore an event concerns, fixed at construction.
 */
using System;

namespace Renlarex.Core.MultiUser
{
    public class SemaphoreEventArgs : EventArgs
    {
        public SemaphoreEventArgs(Semaphore semaphore)
        {
            _semaphore = semaphore;
        }
        public Semaphore Semaphore
        {
            get { return (_semaphore); }
        }

        private readonly Semaphore _semaphore;
    }
}

/*
 * Base for remoted objects that stay alive until disposed: the lease is infinite, and Dispose or
 * the finalizer disconnects the object and its nested remoted objects from remoting, once only.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Remoting;

namespace Renlarex.Core.Tools
{
    public abstract class RemotingObject : MarshalByRefObject, IDisposable
    {
        private bool _disposed;

        /// <summary>
        /// Override to list further remoted objects that Disconnect handles together with this one;
        /// the default yields none.
        /// </summary>
        protected virtual IEnumerable<MarshalByRefObject> NestedMarshalByRefObjects
        {
            get { yield break; }
        }

        ~RemotingObject()
        {
            Dispose(false);
        }

        private void Disconnect()
        {
            RemotingServices.Disconnect(this);
            foreach (var obj in NestedMarshalByRefObjects)
            {
                RemotingServices.Disconnect(obj);
            }
        }

        /// <summary>
        /// we want the object to exist forever until the host closes.
        /// returning null indicates infinite lease time.
        /// </summary>
        public sealed override object InitializeLifetimeService()
        {
            return null;
        }

        public void Dispose()
        {
            GC.SuppressFinalize(this);
            Dispose(true);
        }

        protected virtual void Dispose(bool disposing)
        {
            if (_disposed)
                return;

            // Also runs on the finalizer path.
            Disconnect();
            _disposed = true;
        }
    }
}

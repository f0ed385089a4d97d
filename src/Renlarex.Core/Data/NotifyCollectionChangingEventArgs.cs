/*
 * Empty event data that carries nothing beyond EventArgs; its internal constructor lets only this
 * assembly create instances.
 */
using System;

namespace Renlarex.Core.Data
{
    public class NotifyCollectionChangingEventArgs : EventArgs
    {
        #region Constructeur (s)
        /// <summary>
        /// Constructeur
        /// </summary>
        internal NotifyCollectionChangingEventArgs()
        {
        }

        #endregion
    }
}

/*
 * Keeps semaphores keyed by name and atom, so a context can look them up, remove them, and release
 * or dispose them together. The key joins the two with an underscore and is taken from each item's
 * Name and Atom when the item is added. Because KeyedCollection keys are unique, adding a second
 * semaphore with the same name and atom throws. Removal and clearing can release semaphores before
 * dropping them, and Dispose disposes every held item.
 */
using System;
using System.Collections.ObjectModel;
using System.Diagnostics.CodeAnalysis;
using System.Globalization;

namespace Renlarex.Core.MultiUser
{
    public class SemaphoreCollection : KeyedCollection<string, Semaphore>, IDisposable
    {
        protected override string GetKeyForItem(Semaphore item)
        {
            return GetKey(item);
        }

        public Semaphore this[string name, string atom]
        {
            get { return base[GetKey(name, atom)]; }
        }

        public bool Contains(string name, string atom)
        {
            return Contains(GetKey(name, atom));
        }

        /// <summary>
        /// Returns false with a null item when the pair is not held.
        /// </summary>
        public bool TryGetItem(string name, string atom, out Semaphore item)
        {
            if (Contains(name, atom))
            {
                item = this[name, atom];
                return true;
            }
            item = null;
            return false;
        }

        public void Clear(bool releaseSemphores)
        {
            if (releaseSemphores)
            {
                foreach (Semaphore item in Items)
                {
                    item.Release();
                }
            }
            Clear();
        }

        public bool Remove(Semaphore semaphore, bool releaseSemphore)
        {
            if (semaphore == null) return false;

            bool returnValue = Remove(semaphore);
            if (returnValue && releaseSemphore)
            {
                semaphore.Release();
            }
            return (returnValue);
        }

        /// <summary>
        /// When asked, the semaphore at the index is released before it leaves the collection.
        /// </summary>
        public void RemoveAt(int index, bool releaseSemphore)
        {
            if (releaseSemphore)
            {
                Items[index].Release();
            }
            RemoveAt(index);
        }

        public static string GetKey(Semaphore semaphore)
        {
            if (semaphore == null) throw new ArgumentNullException("semaphore");
            return GetKey(semaphore.Name, semaphore.Atom);
        }

        public static string GetKey(string name, string atom)
        {
            // Name "Orders" with atom "7" gives "Orders_7", an empty atom gives "Orders_", and
            // null parts format as empty text.
            return string.Format(CultureInfo.InvariantCulture, "{0}_{1}", name, atom);
        }

        ~SemaphoreCollection()
        {
            Dispose(false);
        }

        #region IDisposable Members

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Disposes every held semaphore on both the Dispose and the finalizer paths, then marks
        /// the collection disposed so that a second call does nothing.
        /// </summary>
        [SuppressMessage("Microsoft.Design", "CA1063:ImplementIDisposableCorrectly")]
        protected virtual void Dispose(bool disposing)
        {
            if (_disposed) return;

            foreach (Semaphore item in Items)
            {
                item.Dispose();
            }
            _disposed = true;
        }

        #endregion IDisposable Members

        #region Private fields

        private bool _disposed;

        #endregion Private fields
    }
}

/*
 * Bounded last-in-first-out stack kept in a linked list with the newest item at the front; pushing
 * onto a full stack drops the oldest item from the back. Push, Pop, a successful Remove and Clear
 * raise StackChanged with the new count. Synchronized returns a nested subclass that wraps each
 * virtual member in one private lock and enumerates a copy.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;

namespace Renlarex.Core.Collections
{
    [Serializable]
    public class DropOutStack<T> : IEnumerable<T>
    {
        private readonly LinkedList<T> _internaList;
        private readonly int _capacity;

        public static DropOutStack<T> Synchronized(int capacity)
        {
            return new SyncDropOutStack(capacity);
        }

        public DropOutStack(int capacity)
        {
            // A capacity of zero means unbounded: it becomes int.MaxValue, so the drop-out check
            // in Push never fires in practice.
            _capacity = capacity == 0 ? int.MaxValue : capacity;
            _internaList = new LinkedList<T>();
        }

        public event EventHandler<int> StackChanged;

        public virtual void Push(T item)
        {
            // With capacity 3, pushing 1, 2, 3 gives [3, 2, 1]; pushing 4 removes 1 from the back
            // and then adds 4 at the front, giving [4, 3, 2].
            if (_internaList.Count >= _capacity)
            {
                _internaList.RemoveLast();
            }
            _internaList.AddFirst(item);
            OnStackChanged();
        }

        public virtual T Pop()
        {
            if (!_internaList.Any())
            {
                throw new InvalidOperationException(Properties.Resources.ErrorEmptyStack);
            }
            // The node is kept so its value can be returned after the list and listeners have been
            // updated.
            var first = _internaList.First;
            _internaList.RemoveFirst();
            OnStackChanged();
            return first.Value;
        }

        public virtual T Peek()
        {
            if (!_internaList.Any())
            {
                throw new InvalidOperationException(Properties.Resources.ErrorEmptyStack);
            }
            return _internaList.First.Value;
        }

        public virtual int Count
        {
            get
            {
                return _internaList.Count;
            }
        }

        public virtual T GetItem(int index)
        {
            if (Count == 0)
            {
                throw new InvalidOperationException(Properties.Resources.ErrorEmptyStack);
            }
            if (index > Count)
            {
                throw new IndexOutOfRangeException();
            }
            // Index 0 is the top of the stack; ElementAt walks the linked list, so the cost grows
            // with the index.
            return _internaList.ElementAt(index);
        }

        public virtual bool Contains(T item)
        {
            return _internaList.Contains(item);
        }

        public virtual bool Remove(T item)
        {
            var result = _internaList.Remove(item);
            while (_internaList.Remove(item)) ;
            if (result)
            {
                OnStackChanged();
            }
            return result;
        }

        public virtual void Clear()
        {
            _internaList.Clear();
            // Raised even when the stack was already empty.
            OnStackChanged();
        }

        public virtual IEnumerator<T> GetEnumerator()
        {
            return _internaList.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator() { return GetEnumerator(); }

        private void OnStackChanged()
        {
            if (StackChanged != null)
            {
                // In the synchronized subclass, reading Count re-enters the lock the calling
                // override already holds, which Monitor allows on the same thread; handlers also
                // run while that lock is held.
                StackChanged(this, Count);
            }
        }

        public class SyncDropOutStack : DropOutStack<T>
        {
            private readonly object _lockObject = new object();

            /// <summary>
            /// Internal, so outside the assembly an instance comes only from Synchronized.
            /// </summary>
            internal SyncDropOutStack(int capacity) : base(capacity)
            {
            }

            public override void Push(T item)
            {
                lock (_lockObject)
                {
                    base.Push(item);
                }
            }

            public override T Pop()
            {
                T item;
                lock (_lockObject)
                {
                    item = base.Pop();
                }
                return item;
            }

            public override T Peek()
            {
                T item;
                lock (_lockObject)
                {
                    item = base.Peek();
                }
                return item;
            }

            public override int Count
            {
                get
                {
                    int itemCount;
                    lock (_lockObject)
                    {
                        itemCount = base.Count;
                    }
                    return itemCount;
                }
            }

            public override void Clear()
            {
                lock (_lockObject)
                {
                    base.Clear();
                }
            }

            public override T GetItem(int index)
            {
                T item;
                lock (_lockObject)
                {
                    item = base.GetItem(index);
                }
                return item;
            }

            public override bool Contains(T item)
            {
                bool result;
                lock (_lockObject)
                {
                    result = base.Contains(item);
                }
                return result;
            }

            public override bool Remove(T item)
            {
                bool result;
                lock (_lockObject)
                {
                    result = base.Remove(item);
                }
                return result;
            }

            public override IEnumerator<T> GetEnumerator()
            {
                lock (_lockObject)
                {
                    // Copies the list under the lock and enumerates the copy, so callers iterate
                    // without holding the lock and later changes do not affect it.
                    return _internaList.ToList().GetEnumerator();
                }
            }
        }
    }
}

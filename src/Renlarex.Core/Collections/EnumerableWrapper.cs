using System.Collections;
using System.Collections.Generic;

namespace Renlarex.Core.Collections
{
    /// <summary>
    /// Provides enumeration of another <see cref="IEnumerable{T}" /> where <typeparamref name="TSource" /> is derived from <typeparamref name="TTarget" />.
    /// </summary>
    /// <typeparam name="TSource">The type which is should be auto-casted.</typeparam>
    /// <typeparam name="TTarget">The type to which source will be casted.</typeparam>
    public class EnumerableWrapper<TSource, TTarget> : IEnumerable<TTarget> where TSource: TTarget
    {
        private readonly IEnumerable<TSource> _source;

        public EnumerableWrapper(IEnumerable<TSource> source)
        {
            _source = source;
        }

        public IEnumerator<TTarget> GetEnumerator()
        {
            return new EnumeratorWrapper(_source.GetEnumerator());
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return GetEnumerator();
        }

        private class EnumeratorWrapper : IEnumerator<TTarget>
        {
            private readonly IEnumerator<TSource> _source;

            public EnumeratorWrapper(IEnumerator<TSource> source)
            {
                _source = source;
            }

            public TTarget Current
            {
                get { return (TTarget)(object)_source.Current; }
            }

            public void Dispose()
            {
                _source.Dispose();
            }

            object IEnumerator.Current
            {
                get { return _source.Current; }
            }

            public bool MoveNext()
            {
                return _source.MoveNext();
            }

            public void Reset()
            {
                _source.Reset();
            }
        }
    }
}

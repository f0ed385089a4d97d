using System;
using System.Collections.ObjectModel;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Collective wrapper over the underlaying <see cref="IQueryFilter"/> providers.
    /// </summary>
    public class QueryFilterCollection : KeyedCollection<Type, IQueryFilter>, IQueryFilter
    {
        /// <summary>
        /// The instance is static and shared, which works because QueryFilterNone keeps no state.
        /// </summary>
        private static QueryFilterNone _queryFilterNone = new QueryFilterNone();

        #region .Ctors

        /// <summary>
        /// Default ctor.
        /// </summary>
        public QueryFilterCollection()
        {
        }

        #endregion // .Ctors

        #region .Props

        /// <summary>
        /// Returns a singleton query filter that simply does no query filtering.
        /// </summary>
        public static IQueryFilter QueryFilterNone
        {
            get { return _queryFilterNone; }
        }
        #endregion // .Props

        #region IQueryFilter Members

        /// <summary>
        /// Applies the query filter use the supplied query string.
        /// </summary>
        /// <param name="query">The un-altered query sting.</param>
        /// <returns>Returns the new query string.</returns>
        public string ApplyFilter(string query)
        {
            // Filters run in insertion order, each one receiving the output of the one before; an
            // empty collection returns the query as it was.
            foreach (IQueryFilter item in this)
            {
                query = item.ApplyFilter(query);
            }

            return query;
        }

        #endregion // IQueryFilter Members

        #region KeyedCollection<Type,IQueryFilter> Members

        /// <summary>
        /// Gets the keys for the Dictionary.
        /// </summary>
        /// <param name="item">
        /// The <see cref="IQueryFilter"/> to borrow the key from.
        /// </param>
        /// <returns>
        /// The key for the <see cref="IQueryFilter"/> provider.
        /// </returns>
        protected override Type GetKeyForItem(IQueryFilter item)
        {
            // The key is the runtime type, so adding a second filter of the same type throws
            // ArgumentException.
            return item.GetType();
        }

        #endregion // KeyedCollection<Type,IQueryFilter> Members
    }
}

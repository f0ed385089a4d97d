using System.Collections.Specialized;
using System.Text;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Provides management of a base query string and its data access criteria parameter list.
    /// </summary>
    public class QueryStringBuilder
    {
        #region Constructors

        /// <summary>
        /// Instantiate a new instance of the <see cref="QueryStringBuilder"/> class used to
        /// create query strings.
        /// </summary>
        /// <param name="formatProvider">A dynamic, typed, formatter for parameter values.</param>
        /// <param name="query">The base query string to be used.</param>
        public QueryStringBuilder(DataParameterFormatProvider formatProvider, string query)
        {
            _formatProvider = formatProvider;

            _clausebuilder = new StringBuilder();
            _query = query;

            // This flag decides whether " AND " comes before the next clause. ResetToBookmark sets
            // it again from the restored clause text.
            _firstClause = true;
        }

        #endregion Constructors

        #region Public Methods

        /// <summary>
        /// Appends an and-equals-clause to the query.
        /// </summary>
        /// <param name="fieldName">The name of the field for the clause.</param>
        /// <param name="value">The value of the parameter.</param>
        /// <remarks>
        /// This method is simply an short-hand for calling any <i>AppendAnd...</i> method
        /// with a <i>true</i> flag for condition.  So for example, this method call
        /// would equate to calling:
        /// <code>
        /// AppendAndEqualsClause( fieldName, true, value );
        /// </code></remarks>
        public void AppendAndEqualsClause(string fieldName, object value)
        {
            AppendAndEqualsClause(fieldName, true, value);
        }

        /// <summary>
        /// Appends an and-equals-clause to the query.
        /// </summary>
        /// <param name="fieldName">The name of the field for the clause.</param>
        /// <param name="condition">The basic condition of the clause.</param>
        /// <param name="value">The value of the parameter.</param>
        public void AppendAndEqualsClause(string fieldName, bool condition, object value)
        {
            // The field name is concatenated as raw text, and only the value goes through the
            // format provider: "Qty" with 5 gives "Qty=5".
            AppendAndClause(fieldName + "={0}", condition, value);
        }

        /// <summary>
        /// Appends an and-between-clause to the query.
        /// </summary>
        /// <param name="fieldName">The name of the field for the clause.</param>
        /// <param name="valueLwb">The lower or first value of the between statement value.</param>
        /// <param name="valueUpb">The upper or second value of the between statement parameter.</param>
        /// <remarks>This method is simply an short-hand for calling any <i>AppendAnd...</i> method
        /// with a <i>true</i> flag for condition.  So for example, this method call
        /// would equate to calling:
        /// <example><code>
        /// AppendAndBetweenClause( fieldName, true, valueLwb, valueUpb );
        /// </code></example></remarks>
        public void AppendAndBetweenClause(string fieldName, object valueLwb, object valueUpb)
        {
            AppendAndBetweenClause( fieldName, true, valueLwb, valueUpb );
        }

        /// <summary>
        /// Appends an and-between-clause to the query.
        /// </summary>
        /// <param name="fieldName">The name of the field for the clause.</param>
        /// <param name="condition">The basic condition of the clause.</param>
        /// <param name="valueLwb">The lower or first value of the between statement value.</param>
        /// <param name="valueUpb">The upper or second value of the between statement parameter.</param>
        public void AppendAndBetweenClause(string fieldName, bool condition, object valueLwb, object valueUpb)
        {
            // Parentheses keep the inner AND of BETWEEN apart from the surrounding AND chain: "(D
            // BETWEEN 1 AND 9)".
            AppendAndClause("(" + fieldName + " BETWEEN {0} AND {1})", condition, valueLwb, valueUpb);
        }

        /// <summary>
        /// Appends an and-clause to the query.
        /// </summary>
        /// <param name="clause">The clause format string.</param>
        /// <param name="parameters">The parameters to be formatted into the clause.</param>
        public void AppendAndClause(string clause, params object[] parameters)
        {
            AppendAndClause(clause, true, parameters);
        }

        /// <summary>
        /// Appends an and-clause to the query.
        /// </summary>
        /// <param name="clause">The clause.</param>
        public void AppendAndClause(string clause)
        {
            // A one-element array holding null is passed, so the clause is still run through
            // AppendFormat, and any braces in it are read as format items.
            AppendAndClause(clause, true, new object[1]);
        }

        /// <summary>
        /// Appends an and-clause to the query.
        /// </summary>
        /// <param name="clause">The clause.</param>
        /// <param name="condition">The condition.</param>
        /// <param name="parameters">The parameters.</param>
        public void AppendAndClause(string clause, bool condition, params object[] parameters)
        {
            // A false condition skips the clause entirely and leaves the first-clause state as it
            // was.
            if( !condition )
            {
                return;
            }
            if( _firstClause )
            {
                _firstClause = false;
            }
            else
            {
                _clausebuilder.Append(" AND ");
            }
            // A null array appends the text verbatim; otherwise a "{0}" with no argument to match
            // throws FormatException.
            if( parameters == null )
            {
                _clausebuilder.Append( clause );
                return;
            }
            _clausebuilder.AppendFormat( _formatProvider, clause, parameters );
        }

        /// <summary>
        /// Adds an ORDER BY clause to the query.
        /// </summary>
        /// <param name="orderbyClause">The ORDER BY clause.</param>
        public void AddOrderbyClause(string orderbyClause)
        {
            _orderbyClause = orderbyClause;
        }

        /// <summary>
        /// Bookmarks the current built where clause.
        /// </summary>
        /// <param name="bookmark">The key to store the cached version under.</param>
        /// <remarks>The current where clause is cached in the string-dictionary
        /// provided.</remarks>
        public void SetBookmark(string bookmark)
        {
            if( _clauseCache == null )
            {
                _clauseCache = new StringDictionary();
            }
            // StringDictionary.Add throws if the key already exists, and it stores keys in lower
            // case, so bookmarks differ only when they differ ignoring case.
            _clauseCache.Add( bookmark, _clausebuilder.ToString() );
        }

        /// <summary>
        /// Resets the clause to the previously bookmarked version, removing
        /// the current clause parameters.
        /// </summary>
        /// <param name="bookmark">The key for the previously cached version to restore.</param>
        public void ResetToBookmark(string bookmark)
        {
            // This throws NullReferenceException if no bookmark was ever set. An unknown key
            // yields null, which gives an empty builder.
            _clausebuilder = new StringBuilder( _clauseCache[bookmark] );
            _firstClause = _clausebuilder.Length == 0;
        }
        #endregion Public Methods

        #region Public Method Overrides

        /// <summary>
        /// Returns the query string of the data parameter query source without any formatting.
        /// </summary>
        /// <returns>The query string of the data parameter query source without any formatting.</returns>
        public override string ToString()
        {
            StringBuilder text = new StringBuilder(_query);

            if( _clausebuilder.Length > 0 )
            {
                // WHERE is added only when some clause text exists, and ORDER BY only when set, so
                // a bare query comes back as it was given.
                text.Append( " WHERE " );
                text.Append(_clausebuilder.ToString());
            }

            if (! string.IsNullOrEmpty(_orderbyClause) )
            {
                text.Append( " ORDER BY " );
                text.Append(_orderbyClause);
            }
            return text.ToString();
        }

        #endregion Public Method Overrides

        /// <summary>
        /// stores the generic format provider instance. When a <see cref="DataParameterFormatProvider"/> instance is retrieved
        /// via a connection's factory instance, then the values of the columns will be formatted according to the proper
        /// quotation for the field's data type; otherwise, the values will be formatted using the invariant culture.
        /// </summary>
        private DataParameterFormatProvider _formatProvider;

        private StringBuilder _clausebuilder;
        private string _query;
        private string _orderbyClause;

        private bool _firstClause;
        private StringDictionary _clauseCache;
    }
}

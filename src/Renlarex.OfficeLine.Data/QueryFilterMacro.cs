using System;
using Renlarex.OfficeLine.Data.Configuration;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Tokenizes and replaces data access macros.
    /// </summary>
    public class QueryFilterMacro : IQueryFilter
    {
        private DataServerType _serverType;
        /// <summary>
        /// Ctor for the query "macro" filter.
        /// </summary>
        /// <param name="serverType">
        /// The <see cref="DataServerType"/> denoting for which server type this filter
        /// will be used.
        /// </param>
        public QueryFilterMacro( DataServerType serverType )
        {
            _serverType = serverType;
        }

        #region IQueryFilter Members

        /// <summary>
        /// Applies the query filter using the supplied query string.
        /// </summary>
        /// <param name="query">The un-altered query sting.</param>
        /// <returns>Returns the new query string.</returns>
        public string ApplyFilter(string query)
        {
            // The replacement value for a macro.
            string message = string.Empty;

            // The tokens of the current macro.
            string[] tokens;

            // Identifiers.
            int beginToken = 0;
            int endToken = 0;
            int endInnerToken = 0;
            int beginInnerToken = 0;

            // Null or empty input is returned unchanged, which also keeps the searches below from
            // running on a null string.
            if( string.IsNullOrEmpty( query ) )
            {
                return query;
            }

            // Loop over the SQL for all macros.
            do
            {
                // Find the pre-delimited beginning of the macro. 
                // One would think this was a trim on the '{' but that would
                // (can) cause problems if the query contains '{' characters as well.
                beginToken = query.IndexOf("${", beginToken, StringComparison.Ordinal) + 1;
                if( beginToken == 0 )
                {
                    // No macros left
                    break;
                }

                // Iterate inside a macro block setting our inner identifiers.
                endInnerToken = beginInnerToken = beginToken + 1;
                do
                {
                    // Look for a ending token.
                    endToken = query.IndexOf("}", endInnerToken, StringComparison.Ordinal) + 1;
                    // An unterminated macro is treated as running to the end of the query.
                    if( endToken == 0 )
                    {
                        endToken = query.Length;
                        break;
                    }

                    // Check to see if the end token encloses another macro brace,
                    // if so, adjust the identifiers and start over.
                    if( ( query.IndexOf("{", beginInnerToken, StringComparison.Ordinal) + 1 ) > 0 &&
                        ( query.IndexOf("{", beginInnerToken, StringComparison.Ordinal) + 1 ) < endToken)
                    {
                        // Move the inner block to the enclosed brace.
                        beginInnerToken = query.IndexOf("{", beginInnerToken, StringComparison.Ordinal) + 1;

                        // Search the next possible enclosing end token behind the current one.
                        endInnerToken = endToken;
                    }
                    else
                    {
                        break; 
                    }
                } while( true ); // Do until we find the end tokens.

                // Strip off the token markers.
                tokens = query.Substring(
                    beginToken + 1, 
                    endToken - (beginToken + 2) )
                             .Split('|');

                message = string.Empty;
                switch (_serverType)
                {
                    case DataServerType.Sql:
                        // For Sql the third alternative is used; for any other server type, or
                        // with fewer than three parts, an empty value replaces it.
                        if (tokens.GetUpperBound(0) > 1)
                        {
                            message = tokens[2];
                        }
                        break;
                }
                // Replace the macro with the dynamic value.
                query = query.Substring(0, beginToken - 1) + message + query.Substring(endToken + 1 - 1);
            } while( true ); // Do until we are out of macros.

            return query;
        }

        #endregion // IQueryFilter Members
    }
}

/*
 * Supplies the Jet dialect pieces used when building queries: a row-existence SELECT,
 * bracket-quoted field names, the identity token and an empty read-uncommitted hint. It also maps
 * CLR types to ADODB and ADO.NET parameter types for the COM and .NET access paths.
 */
namespace Renlarex.OfficeLine.Data.Jet
{
    using System;
    using System.Data;
    using System.Globalization;

    public class JetQueryProvider : IQueryProvider
    {
        #region Member

        /// <summary>
        /// Jet's token for the last identity value generated on the connection.
        /// </summary>
        private const string IdentitySelectValue = "@@IDENTITY";

        #endregion

        #region Interface IQueryProvider

        /// <summary>
        /// Pieces are joined with single spaces and nothing is added, so whereClause must carry its
        /// own WHERE keyword or be empty. For example, ("ID", "Orders", "WHERE ID = 5") gives
        /// SELECT ID FROM Orders WHERE ID = 5.
        /// </summary>
        public string CreateRowExistQuery(string column, string tableName, string whereClause)
        {
            return string.Format(CultureInfo.InvariantCulture, "SELECT {0} FROM {1} {2}", column, tableName, whereClause);
        }

        public string CreateSaveFieldName(string fieldName)
        {
            if (fieldName == null)
            {
                throw DataExceptionManager.ArgumentNull(nameof(fieldName));
            }
            // Only the first character is inspected: "Name" becomes [Name] and "[Name]" is
            // returned unchanged.
            if (fieldName[0] == '[')
            {
                return fieldName;
            }
            return string.Format(CultureInfo.InvariantCulture, "[{0}]", fieldName);
        }

        public string IdentitySelectStatement
        {
            get
            {
                return IdentitySelectValue;
            }
        }

        /// <summary>
        /// Empty, so any query that appends this hint is left unchanged.
        /// </summary>
        public string ReadUncommittedHint
        {
            get
            {
                return string.Empty;
            }
        }

        /// <summary>
        /// Types are compared for exact equality, so nullable types such as int? and unlisted types
        /// such as Guid fall through to adVariant. Decimal maps to the currency type rather than a
        /// numeric one.
        /// </summary>
        public ADODBDataType GetAdoDbDataType(Type dataType)
        {
            if (dataType == typeof(string))
            {
                return ADODBDataType.adVarChar;
            }
            if (dataType == typeof(DateTime))
            {
                return ADODBDataType.adDate;
            }
            if (dataType == typeof(decimal))
            {
                return ADODBDataType.adCurrency;
            }
            if (dataType == typeof(double))
            {
                return ADODBDataType.adDouble;
            }
            if (dataType == typeof(float))
            {
                return ADODBDataType.adSingle;
            }
            if (dataType == typeof(int))
            {
                return ADODBDataType.adInteger;
            }
            if (dataType == typeof(short))
            {
                return ADODBDataType.adSmallInt;
            }
            if (dataType == typeof(long))
            {
                return ADODBDataType.adBigInt;
            }
            if (dataType == typeof(bool))
            {
                return ADODBDataType.adBoolean;
            }
            if (dataType == typeof(byte))
            {
                return ADODBDataType.adTinyInt;
            }
            if (dataType == typeof(byte[]))
            {
                return ADODBDataType.adBinary;
            }
            return ADODBDataType.adVariant;
        }

        /// <summary>
        /// Mirrors GetAdoDbDataType with the same exact-match rule, but unmatched types such as
        /// int? fall back to DbType.String instead of a variant type.
        /// </summary>
        public DbType GetAdoNetDataType(Type dataType)
        {
            if (dataType == typeof(string))
            {
                return DbType.String;
            }
            if (dataType == typeof(DateTime))
            {
                // DateTime maps to DbType.DateTime, which like the ADODB date type keeps the time of day.
                return DbType.DateTime;
            }
            if (dataType == typeof(decimal))
            {
                return DbType.Currency;
            }
            if (dataType == typeof(double))
            {
                return DbType.Double;
            }
            if (dataType == typeof(float))
            {
                return DbType.Single;
            }
            if (dataType == typeof(short))
            {
                return DbType.Int16;
            }
            if (dataType == typeof(int))
            {
                return DbType.Int32;
            }
            if (dataType == typeof(long))
            {
                return DbType.Int64;
            }
            if (dataType == typeof(bool))
            {
                return DbType.Boolean;
            }
            if (dataType == typeof(byte))
            {
                return DbType.Byte;
            }
            if (dataType == typeof(byte[]))
            {
                return DbType.Binary;
            }
            return DbType.String;
        }

        #endregion
    }
}

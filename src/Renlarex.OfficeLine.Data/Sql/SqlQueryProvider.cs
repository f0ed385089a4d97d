using System;
using System.Data;
using System.Globalization;
using Renlarex.OfficeLine.Data.Configuration;
using static Renlarex.Settings.OfficeLine.ConfigurationService;

namespace Renlarex.OfficeLine.Data.Sql
{
    /// <summary>
    /// Class responsible for providing query information to the application
    /// </summary>
    /// <seealso cref="Renlarex.OfficeLine.Data.IQueryProvider" />
    public class SqlQueryProvider : IQueryProvider
    {
        private const string ReadUncommittedHintValue = "WITH(READUNCOMMITTED)";
        /// <summary>
        /// Used only for version 7.0; it returns the last identity in the session, which can come
        /// from a trigger's insert.
        /// </summary>
        private const string IdentitySelect70 = "@@IDENTITY";
        /// <summary>
        /// Limited to the current scope, so identities produced by triggers are not returned.
        /// </summary>
        private const string IdentitySelectActual = "SCOPE_IDENTITY()";
        private readonly IDataSourceSettings _dataSourceSettings;

        public SqlQueryProvider(IDataSourceSettings dataSourceSettings)
        {
            _dataSourceSettings = dataSourceSettings;
        }

        /// <summary>
        /// Creates a statement that will check for a row the column table and where clause
        /// </summary>
        /// <param name="column">The column.</param>
        /// <param name="tableName">Name of the table.</param>
        /// <param name="whereClause">The where clause.</param>
        /// <returns></returns>
        public string CreateRowExistQuery(string column, string tableName, string whereClause)
        {
            // All three parts are inserted as raw text, so the where clause must carry its own
            // WHERE keyword and quoting. Example: column "Id", table "Orders", clause "WHERE Id =
            // 5" gives "SELECT 1 As Flag WHERE EXISTS(SELECT Id FROM Orders WHERE Id = 5)".
            return string.Format(CultureInfo.InvariantCulture,
                "SELECT 1 As Flag WHERE EXISTS(SELECT {0} FROM {1} {2})", column, tableName, whereClause);
        }

        /// <summary>
        /// Creates the name of the save field.
        /// </summary>
        /// <param name="fieldName">Name of the field.</param>
        /// <returns></returns>
        public string CreateSaveFieldName(string fieldName)
        {
            if (fieldName == null)
                throw DataExceptionManager.ArgumentNull("fieldName");

            // An empty string throws IndexOutOfRangeException here. A name that already starts
            // with a bracket is returned unchanged, so "[Name]" is not wrapped twice.
            if (fieldName[0] == '[') return fieldName;
            return string.Format(CultureInfo.InvariantCulture, "[{0}]", fieldName);
        }

        /// <summary>
        /// Identity select statement
        /// </summary>
        /// <value>
        /// The identity select statement.
        /// </value>
        public string IdentitySelectStatement
        {
            get
            {
                switch (_dataSourceSettings.ServerVersion)
                {
                    // The version list below matters: any version not named, Azure SQL included,
                    // gets an empty string, and callers must handle that.
                    case DataServerVersion.MsSql70:
                        return IdentitySelect70;
                    case DataServerVersion.MsSql80:
                    case DataServerVersion.MsSql90:
                    case DataServerVersion.MsSql100:
                    case DataServerVersion.MsSql110:
                    case DataServerVersion.MsSql120:
                    case DataServerVersion.MsSql130:
                    case DataServerVersion.MsSql140:
                        return IdentitySelectActual;
                }
                return string.Empty;
            }
        }

        /// <summary>
        /// Gets the read uncommitted hint.
        /// </summary>
        /// <value>
        /// The read uncommitted hint.
        /// </value>
        public string ReadUncommittedHint
        {
            get { return ReadUncommittedHintValue; }
        }

        /// <summary>
        /// Returns the ADO DATA type from the type specified data type
        /// </summary>
        /// <param name="dataType"></param>
        /// <returns></returns>
        [CLSCompliant(false)]
        public ADODBDataType GetAdoDbDataType(Type dataType)
        {
            if (dataType == typeof(string))
            {
                // The string type depends on the global Unicode setting: nvarchar-style when it is
                // on, varchar when it is off.
                if (CommonSettings.IsUnicodeAware) return ADODBDataType.adVarWChar;
                return ADODBDataType.adVarChar;
            }
            // Types are compared exactly, so nullable types such as int? find no match and fall
            // through to adVariant.
            if (dataType == typeof(DateTime)) return ADODBDataType.adDBTimeStamp;
            // Decimals map to currency, which allows only four decimal places; values with more
            // precision are rounded.
            if (dataType == typeof(decimal)) return ADODBDataType.adCurrency;
            if (dataType == typeof(double)) return ADODBDataType.adDouble;
            if (dataType == typeof(float)) return ADODBDataType.adSingle;
            if (dataType == typeof(int)) return ADODBDataType.adInteger;
            if (dataType == typeof(short)) return ADODBDataType.adSmallInt;
            if (dataType == typeof(long)) return ADODBDataType.adBigInt;
            if (dataType == typeof(bool)) return ADODBDataType.adBoolean;
            if (dataType == typeof(byte)) return ADODBDataType.adTinyInt;
            if (dataType == typeof(byte[])) return ADODBDataType.adBinary;

            return ADODBDataType.adVariant;
        }

        /// <summary>
        /// Gets the type of the ADO net data.
        /// </summary>
        /// <param name="dataType">Type of the data.</param>
        /// <returns></returns>
        public DbType GetAdoNetDataType(Type dataType)
        {
            if (dataType == typeof(string))
            {
                if (CommonSettings.IsUnicodeAware) return DbType.String;
                return DbType.AnsiString;
            }
            // DateTime keeps the time of day, like the ADODB mapping above, which uses a timestamp.
            if (dataType == typeof(DateTime)) return DbType.DateTime;
            if (dataType == typeof(decimal)) return DbType.Currency;
            if (dataType == typeof(double)) return DbType.Double;
            if (dataType == typeof(float)) return DbType.Single;
            if (dataType == typeof(short)) return DbType.Int16;
            if (dataType == typeof(int)) return DbType.Int32;
            if (dataType == typeof(long)) return DbType.Int64;
            if (dataType == typeof(bool)) return DbType.Boolean;
            if (dataType == typeof(byte)) return DbType.Byte;
            if (dataType == typeof(byte[])) return DbType.Binary;

            // Types that are not mapped fall back to AnsiString here, while the ADODB mapping
            // falls back to variant.
            return DbType.AnsiString;
        }
    }
}

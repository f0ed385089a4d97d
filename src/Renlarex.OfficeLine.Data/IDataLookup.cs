/*
 * Reads single values and aggregates from a table named by text, with an optional where clause
 * given as a string. Each typed getter comes in three overloads: with where clause and default
 * value, with where clause only, and with table only. RowCount, RowExists, Sum and Max follow the
 * same pattern of a table plus an optional filter.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using Renlarex.Core.Tools;

    public interface IDataLookup
    {
        #region GetValue Methods
        /// <summary>
        /// The object overloads are the untyped form. The typed getters below repeat the same three
        /// shapes, each with its own return and default type.
        /// </summary>
        object GetValue(string column, string tableName, string whereClause, object defaultValue);
        object GetValue(string column, string tableName, string whereClause);
        object GetValue(string column, string tableName);

        string GetString(string column, string tableName, string whereClause, string defaultValue);
        string GetString(string column, string tableName, string whereClause);
        string GetString(string column, string tableName);

        short GetInt16(string column, string tableName, string whereClause, short defaultValue);
        short GetInt16(string column, string tableName, string whereClause);
        short GetInt16(string column, string tableName);

        int GetInt32(string column, string tableName, string whereClause, int defaultValue);
        int GetInt32(string column, string tableName, string whereClause);
        int GetInt32(string column, string tableName);

        /// <summary>
        /// FixDigitsNumber comes from Renlarex.Core.Tools and is returned and defaulted just like
        /// the built-in types.
        /// </summary>
        FixDigitsNumber GetFixDigitsNumber(string column, string tableName, string whereClause, FixDigitsNumber defaultValue);
        FixDigitsNumber GetFixDigitsNumber(string column, string tableName, string whereClause);
        FixDigitsNumber GetFixDigitsNumber(string column, string tableName);

        decimal GetDecimal(string column, string tableName, string whereClause, decimal defaultValue);
        decimal GetDecimal(string column, string tableName, string whereClause);
        decimal GetDecimal(string column, string tableName);

        float GetSingle(string column, string tableName, string whereClause, float defaultValue);
        float GetSingle(string column, string tableName, string whereClause);
        float GetSingle(string column, string tableName);

        double GetDouble(string column, string tableName, string whereClause, double defaultValue);
        double GetDouble(string column, string tableName, string whereClause);
        double GetDouble(string column, string tableName);

        bool GetBoolean(string column, string tableName, string whereClause, bool defaultValue);
        bool GetBoolean(string column, string tableName, string whereClause);
        bool GetBoolean(string column, string tableName);

        DateTime GetDateTime(string column, string tableName, string whereClause, DateTime defaultValue);
        DateTime GetDateTime(string column, string tableName, string whereClause);
        DateTime GetDateTime(string column, string tableName);

        /// <summary>
        /// RowCount takes no column, while RowExists takes one, so the two overloads of each are
        /// not interchangeable.
        /// </summary>
        int RowCount(string tableName);
        int RowCount(string tableName, string whereClause);

        bool RowExists(string column, string tableName);
        bool RowExists(string column, string tableName, string whereClause);

        /// <summary>
        /// Sum and Max return decimal whatever the column type, so integer columns come back
        /// widened.
        /// </summary>
        decimal Sum(string column, string tableName);
        decimal Sum(string column, string tableName, string whereClause);

        decimal Max(string column, string tableName);
        decimal Max(string column, string tableName, string whereClause);
        #endregion
    }
}

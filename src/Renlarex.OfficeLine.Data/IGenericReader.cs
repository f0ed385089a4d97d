/*
 * Reads query results: Read advances through the rows, NextResult moves to the next result set,
 * and columns are found by name or position. It also serves as an IGenericRecord.
 */
namespace Renlarex.OfficeLine.Data
{
    using System;
    using Renlarex.OfficeLine.Data.Schema;

    public interface IGenericReader : IGenericRecord, IDisposable
    {
        void Close();
        bool Read();
        bool NextResult();

        int FieldCount { get; }
        bool HasRows { get; }

        bool Contains(string name);
        int GetNames(string[] names);
        string GetName(int i);
        int GetOrdinal(string name);
        ColumnInfo[] GetColumnInfo();
    }
}

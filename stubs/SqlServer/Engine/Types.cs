// Stand-in for Microsoft SQL Server: the data types the engine hands to the TDS protocol layer
// (parameters of an RPC, result columns, results and errors).
using System;
using System.Collections.Generic;
using System.Data;

namespace SqlServerStandIn.Engine
{
    /// <summary>A parameter of an RPC call or a procedure; Value is DBNull.Value for NULL.</summary>
    public sealed class Parameter
    {
        public string Name;
        public SqlDbType Type;
        public int Size;
        public byte Precision, Scale;
        public object Value;
        public bool IsOutput;
    }

    /// <summary>A result column with its SQL Server type.</summary>
    public sealed class Column
    {
        public string Name;
        public SqlDbType Type;
        public int Size;
        public byte Precision, Scale;
        public bool Nullable, IsKey, IsIdentity, IsRowVersion, IsHidden;
        public string BaseTable, BaseColumn;
    }

    /// <summary>One statement's result: a result set and/or a DONE with a row count, or an error.</summary>
    public sealed class Result
    {
        public List<Column> Columns;
        public List<object[]> Rows;
        public int RowsAffected = -1;
        public SqlError Error;
        public bool IsProc;
        public int? ReturnStatus;
        public List<Parameter> OutputParameters;
        public bool KeyInfo;
    }

    /// <summary>An error as SQL Server numbers it.</summary>
    public sealed class SqlError
    {
        public int Number;
        public string Message;
        public byte Severity = 16;
        public byte State = 1;
    }
}

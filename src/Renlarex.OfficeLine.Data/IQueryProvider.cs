using System;
using System.Data;

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// The dialect parts of a server type that the command builders need: quoting, hints, the
    /// identity select and the mapping of CLR types to ADO and ADO.NET types.
    /// </summary>
    public interface IQueryProvider
    {
        string CreateRowExistQuery(string column, string tableName, string whereClause);
        string CreateSaveFieldName(string fieldName);
        string IdentitySelectStatement { get; }
        string ReadUncommittedHint { get; }
        ADODBDataType GetAdoDbDataType(Type dataType);
        DbType GetAdoNetDataType(Type dataType);
    }
}

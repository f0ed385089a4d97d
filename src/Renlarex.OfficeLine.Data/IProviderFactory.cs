namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Supplies the providers of one server type (SQL Server or Jet) for a device; see
    /// <see cref="ProviderFactories"/>.
    /// </summary>
    public interface IProviderFactory
    {
        IConnectionStringProvider GetConnectionStringProvider();
        IDataMethodsProvider GetDataMethodsProvider();
        DataParameterFormatProvider GetQueryParameterFormatProvider();
        IQueryProvider GetQueryProvider();
        IDataTableImportProvider CreateDataTableImportProvider();
        IDatabaseUserPossibilitiesProvider GetDatabaseUserPossibilitiesProvider();
    }
}

namespace Renlarex.OfficeLine.Data.Configuration
{
    /// <summary>
    /// The stored values of one data source, as <see cref="DataSourceSettings"/> holds them.
    /// </summary>
    public interface IDataSourceSettings
    {
        string Name { get; set; }
        string Description { get; set; }
        string ServerName { get; set; }
        DataServerType ServerType { get; }
        DataServerVersion ServerVersion { get; set; }
        string DatabaseName { get; set; }
        string Args { get; set; }
        string Applications { get; set; }
        string Station { get; set; }
        string Tag { get; set; }
    }
}

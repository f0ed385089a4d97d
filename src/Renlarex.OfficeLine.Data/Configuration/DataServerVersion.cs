namespace Renlarex.OfficeLine.Data.Configuration
{
    /// <summary>
    /// Stored as a number in the data source settings (value "ServerVersion"), so the values are
    /// explicit and must not change.
    /// </summary>
    public enum DataServerVersion
    {
        Unknown = 0,
        Jet35 = 35,
        Jet40 = 40,
        MsSql70 = 70,
        MsSql80 = 80,
        MsSql90 = 90,
        MsSql100 = 100,
        MsSql110 = 110,
        MsSql120 = 120,
        MsSql130 = 130,
        MsSql140 = 140,
        AzureSql110 = 1110
    }

    /// <summary>
    /// The server family a <see cref="DataServerVersion"/> belongs to; see
    /// DataSourceSettings.GetServerType.
    /// </summary>
    public enum DataServerType
    {
        Unknown = 0,
        Sql,
        Jet,
        /// <summary>
        /// Azure SQL Database (a version of another release; GetServerType reports it as Sql).
        /// </summary>
        AzureSQL
    }

    /// <summary>
    /// The role of a data source: the per-application database, the shared global database or a
    /// company (main) database.
    /// </summary>
    public enum DataSourceType
    {
        Other = 0,
        Main,
        Application,
        Global
    }
}

/*
 * Builds provider connection strings for an Access/Jet database file. It uses a database name and
 * an optional folder that holds the workgroup file System.mdw, and the result depends on which
 * kind of consumer the target names.
 */
namespace Renlarex.OfficeLine.Data.Jet
{
    using System.Data.SqlClient;
    using System.Globalization;
    using System.IO;
    using Renlarex.Core.Tools;

    public class JetConnectionStringProvider : IConnectionStringProvider
    {
        private string _databaseName;
        private string _systemDatabasePath;

        public JetConnectionStringProvider(string databaseName, string systemDatabasePath)
        {
            this._databaseName = databaseName;
            this._systemDatabasePath = systemDatabasePath;
        }

        /// <summary>
        /// ADO COM, the second ADO COM connection and ADO.NET share one OLE DB string. AccessLink
        /// gets the bare database name, and AccessAdp or any unlisted target gets an empty string.
        /// </summary>
        public string GetConnectionString(ConnectionStringTarget target, NamePasswordCredential namePasswordCredential)
        {
            switch (target)
            {
                case ConnectionStringTarget.AdoCom:
                case ConnectionStringTarget.AdoCom2ndConnection:
                case ConnectionStringTarget.AdoNet:
                    {
                        // A null or empty folder means no workgroup file is named. Otherwise
                        // System.mdw is appended to the folder, e.g. folder "Shared" gives
                        // Shared\System.mdw.
                        if (string.IsNullOrEmpty(_systemDatabasePath))
                        {
                            return string.Format(CultureInfo.InvariantCulture, "Provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};", _databaseName);
                        }
                        return string.Format(CultureInfo.InvariantCulture, "Provider=Microsoft.ACE.OLEDB.12.0; Data Source={0};;Jet OLEDB:System Database={1}", _databaseName, Path.Combine(_systemDatabasePath, "System.mdw"));
                    }
                case ConnectionStringTarget.AccessLink:
                    {
                        return _databaseName;
                    }
                case ConnectionStringTarget.AccessAdp:
                default:
                    {
                        return string.Empty;
                    }
            }
        }
    }
}

/*
 * Holds the settings of one data source: its names, server and database, free-text fields, and a
 * dictionary that maps mandator ids to descriptions. The Tag string also serves as a parameter
 * store, which TransactionsAllowed and IsUsedWithWebclient read and rewrite through Expression.
 * ServerType is not stored; it is derived from ServerVersion by the static classification helpers,
 * which other code can also call directly. Clone gives an independent copy, and MandantInfoEquals
 * compares only the mandant info and the mandator dictionary.
 */
using System;
using System.Collections.Generic;
using Renlarex.Core.Settings;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Data.Properties;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Settings;
using CoreStringHelper = Renlarex.Core.Tools.StringHelper;

namespace Renlarex.OfficeLine.Data.Configuration
{
    public class DataSourceSettings : IDataSourceSettings
    {
        private string _name;
        private string _description;
        private string _serverName;
        private DataServerType _serverType;
        private DataSourceType _sourceType;
        private DataServerVersion _serverVersion;
        private string _databaseName;
        private string _args;
        private string _applications;
        private string _station;
        private string _tag;
        private string _mandantInfo;
        private string _connectionParameter;

        private Dictionary<short, String> _mandators;

        public DataSourceSettings()
        {
            // Unknown is neither a SQL version nor a Jet version, so reading ServerType before
            // ServerVersion is set throws through GetServerType.
            _serverVersion = DataServerVersion.Unknown;
        }

        public string Name
        {
            get { return _name; }
            set { _name = value; }
        }

        public string Description
        {
            get { return _description; }
            set { _description = value; }
        }

        public string ServerName
        {
            get { return _serverName; }
            set { _serverName = value; }
        }

        /// <summary>
        /// Computed from ServerVersion on every read, and throws for any version that GetServerType
        /// does not classify.
        /// </summary>
        public DataServerType ServerType
        {
            get { return GetServerType(_serverVersion); }
        }

        public DataSourceType SourceType
        {
            get { return _sourceType; }
            set { _sourceType = value; }
        }

        public DataServerVersion ServerVersion
        {
            get { return _serverVersion; }
            set { _serverVersion = value; }
        }

        public string DatabaseName
        {
            get { return _databaseName; }
            set { _databaseName = value; }
        }

        public string Args
        {
            get { return _args; }
            set { _args = value; }
        }

        public string Applications
        {
            get { return _applications; }
            set { _applications = value; }
        }

        public string Station
        {
            get { return _station; }
            set { _station = value; }
        }

        public string Tag
        {
            get { return _tag; }
            set { _tag = value; }
        }

        public string MandantInfo
        {
            get { return _mandantInfo; }
            set { _mandantInfo = value; }
        }

        public String ConnectionParameter
        {
            get { return _connectionParameter; }
            set { _connectionParameter = value; }
        }

        /// <summary>
        /// Created empty on first read, so callers never see null here. Assigning null makes the
        /// next read start a fresh empty dictionary.
        /// </summary>
        public Dictionary<short, String> Mandators
        {
            get
            {
                if (_mandators == null)
                {
                    _mandators = new Dictionary<Int16, String>();
                }

                return _mandators;
            }
            set
            {
                _mandators = value;
            }
        }

        /// <summary>
        /// Multi-line display text: a leading newline, the description line, a blank line, then the
        /// server and database lines, with each label taken from resources.
        /// </summary>
        public String Info
        {
            get
            {
                return Environment.NewLine + Resources.ConfigDatasource + " " + Description + Environment.NewLine +
                       Environment.NewLine + Resources.ConfigServer + " " + ServerName + Environment.NewLine +
                       Resources.ConfigDatabase + " " + DatabaseName + Environment.NewLine;
            }
        }

        /// <summary>
        /// True when the DontUseTransactions parameter in Tag converts to 0, which is its default
        /// when absent. Setting true writes "0" and false writes "1", and Tag is reassigned with
        /// the result.
        /// </summary>
        public bool TransactionsAllowed
        {
            get
            {
                return
                    ConversionHelper.ToInt32(Expression.GetParameter(Tag, "DontUseTransactions", "0")) == 0;
            }
            set
            {
                Tag = Expression.SetParameter(Tag, "DontUseTransactions", value ? "0" : "1");
            }
        }

        /// <summary>
        /// Reads the IsUsedWithWebclient parameter from Tag with "0" as its default. The setter
        /// stores "1" or "0" and reassigns Tag.
        /// </summary>
        public Boolean IsUsedWithWebclient
        {
            get
            {
                return
                    ConversionHelper.ToBoolean(Expression.GetParameter(Tag, "IsUsedWithWebclient", "0"));
            }
            set
            {
                Tag = Expression.SetParameter(Tag, "IsUsedWithWebclient", value ? "1" : "0");
            }
        }

        /// <summary>
        /// Adds the mandator.
        /// </summary>
        /// <param name="id">The id.</param>
        /// <param name="description">The description.</param>
        /// <returns></returns>
        public bool TryAddMandator(Int16 id, String description)
        {
            // Dictionary.Add throws for an id that is already present. The exception is caught and
            // turned into false, and the existing description stays unchanged.
            try
            {
                Mandators.Add(id, description);

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Updates the mandator.
        /// </summary>
        /// <param name="id">The id.</param>
        /// <param name="description">The description.</param>
        public bool TryUpdateMandator(Int16 id, String description)
        {
            try
            {
                // The indexer adds the id when it is missing and overwrites it when present, so
                // this also works as an insert.
                Mandators[id] = description;

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        public bool TryRemoveMandator(Int16 id)
        {
            try
            {
                // The bool returned by Remove is not used, so an id that was never present still
                // yields true.
                Mandators.Remove(id);

                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }

        /// <summary>
        /// Clones this instance.
        /// </summary>
        /// <returns></returns>
        public DataSourceSettings Clone()
        {
            // Copies each setting field and puts the mandators into a new dictionary, so adding or
            // removing mandators on the clone does not touch this instance. When no dictionary was
            // ever created here, the clone also starts without one and creates it on first read.
            var clone = new DataSourceSettings();
            clone.Name = _name;
            clone.Description = _description;
            clone.ServerName = _serverName;
            clone.ServerVersion = _serverVersion;
            clone.SourceType = _sourceType;
            clone.DatabaseName = _databaseName;
            clone.Args = _args;
            clone.Applications = _applications;
            clone.Station = _station;
            clone.Tag = _tag;
            clone.MandantInfo = _mandantInfo;
            clone.ConnectionParameter = _connectionParameter;

            if (_mandators != null) clone.Mandators = new Dictionary<Int16, String>(_mandators);

            return clone;
        }

        public Boolean MandantInfoEquals(DataSourceSettings other)
        {
            if (other == null)
            {
                return false;
            }

            // MandantInfo is compared with EqualsIgnCase, and a mismatch ends the check before the
            // mandators are looked at.
            if (CoreStringHelper.EqualsIgnCase(MandantInfo, other.MandantInfo) == false)
            {
                return false;
            }

            // Reading Mandators on both sides creates empty dictionaries where needed, so a
            // missing dictionary equals an empty one. If the counts are equal and every key on
            // this side is found on the other, both sides have the same key set.
            if (Mandators.Count != other.Mandators.Count)
            {
                return false;
            }

            string mandantInfo;
            foreach (var kvp in Mandators)
            {
                // Example: {1:"A", 2:"B"} against {1:"A", 3:"B"} passes the count check, then key
                // 2 is not found and the result is false.
                if (!other.Mandators.TryGetValue(kvp.Key, out mandantInfo))
                {
                    return false;
                }

                if (CoreStringHelper.EqualsIgnCase(kvp.Value, mandantInfo) == false)
                {
                    return false;
                }
            }

            return true;
        }

        /// <summary>
        /// The SQL check runs first and covers MsSql70 to MsSql140 plus AzureSql110, all giving
        /// Sql. Jet35 and Jet40 give Jet. Every other value, including Unknown, throws.
        /// </summary>
        public static DataServerType GetServerType(DataServerVersion serverVersion)
        {
            if (DataSourceSettings.IsSqlServer(serverVersion))
            {
                return DataServerType.Sql;
            }

            if (DataSourceSettings.IsJetEngine(serverVersion))
            {
                return DataServerType.Jet;
            }

            throw DataExceptionManager.InvalidServerVersion();
        }

        public static bool IsSqlServer(DataServerVersion serverVersion)
        {
            // AzureSql110 returns true here but false from IsMsSqlServer.
            return IsMsSqlServer(serverVersion) || IsAzureSqlServer(serverVersion);
        }

        public static bool IsMsSqlServer(DataServerVersion serverVersion)
        {
            switch (serverVersion)
            {
                case DataServerVersion.MsSql70:
                case DataServerVersion.MsSql80:
                case DataServerVersion.MsSql90:
                case DataServerVersion.MsSql100:
                case DataServerVersion.MsSql110:
                case DataServerVersion.MsSql120:
                case DataServerVersion.MsSql130:
                case DataServerVersion.MsSql140:
                    return true;
                default:
                    return false;
            }
        }

        public static bool IsJetEngine(DataServerVersion serverVersion)
        {
            if (serverVersion == DataServerVersion.Jet35 || serverVersion == DataServerVersion.Jet40)
            {
                return true;
            }

            return false;
        }

        public static bool IsAzureSqlServer(DataServerVersion serverVersion)
        {
            if (serverVersion == DataServerVersion.AzureSql110)
            {
                return true;
            }

            return false;
        }
    }
}

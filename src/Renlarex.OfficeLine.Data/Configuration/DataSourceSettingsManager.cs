/*
 * Keeps an in-memory list of data source settings and writes changes through an adapter. Add,
 * Update and Delete hand each change to the adapter. When the adapter reports success, they reload
 * the whole list with Load, using the token stored by the last Load. The local manager's Load
 * records the token, clears and refills the list, then overrides a few fields on each item. Load
 * has to run first, because the adapter is built on first use from ApplicationToken, whose Name
 * forms the registry path.
 */
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Settings;
using Renlarex.Settings.OfficeLine;
using static Renlarex.Settings.OfficeLine.ConfigurationService;
using DbString = Renlarex.Core.Tools.StringHelper;
using System;
using System.Collections;
using System.Collections.Generic;
using Renlarex.OfficeLine.Data.Properties;

namespace Renlarex.OfficeLine.Data.Configuration
{
    public abstract class DataSourcesSettingsManager : IEnumerable<DataSourceSettings>
    {
        /// <summary>
        /// Returns false without reloading when the adapter rejects the change; the registry
        /// adapter does so when no source with that name exists.
        /// </summary>
        public Boolean Update(DataSourceSettings dataSourceSettings)
        {
            if (Adapter.Update(dataSourceSettings))
            {
                return Load(_applicationToken);
            }

            return false;
        }

        /// <summary>
        /// With the registry adapter, a name that is already present (ignoring case) makes Insert
        /// return false, and nothing is reloaded.
        /// </summary>
        public Boolean Add(DataSourceSettings dataSourceSettings)
        {
            if (Adapter.Insert(dataSourceSettings))
            {
                return Load(_applicationToken);
            }

            return false;
        }

        public Boolean Delete(String name)
        {
            if (Adapter.Delete(name))
            {
                return Load(_applicationToken);
            }
            return false;
        }

        public IEnumerator<DataSourceSettings> GetEnumerator()
        {
            return _dataSourcesSettings.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return _dataSourcesSettings.GetEnumerator();
        }

        private DataSourceSettingsCollection _dataSourcesSettings;

        public abstract Boolean Load(ApplicationToken applicationToken);

        protected abstract IDataSourcesSettingsAdapter Adapter { get; }

        protected DataSourceSettingsCollection DataSourcesSettings
        {
            get { return _dataSourcesSettings; }
            set { _dataSourcesSettings = value; }
        }

        #region Public Properties

        private ApplicationToken _applicationToken;

        public ApplicationToken ApplicationToken
        {
            get { return _applicationToken; }
            protected set { _applicationToken = value; }
        }

        public int Count
        {
            get { return _dataSourcesSettings.Count; }
        }

        /// <summary>
        /// Returns null for an unknown name instead of throwing. The lookup ignores case through
        /// the collection's comparer.
        /// </summary>
        public DataSourceSettings this[string name]
        {
            get
            {
                if (_dataSourcesSettings.Contains(name))
                {
                    return _dataSourcesSettings[name];
                }

                return null;
            }
        }

        public DataSourceSettings this[int index]
        {
            get { return _dataSourcesSettings[index]; }
        }

        #endregion
    }

    public class LocalDataSourcesSettingsManager : DataSourcesSettingsManager
    {
        public LocalDataSourcesSettingsManager()
        {
            DataSourcesSettings = new DataSourceSettingsCollection();
        }

        public override bool Load(ApplicationToken applicationToken)
        {
            if (applicationToken == null)
            {
                throw new ArgumentNullException("applicationToken");
            }

            // Stored before Adapter is first read, because the adapter is created from this token.
            ApplicationToken = applicationToken;

            // Clearing first stops a reload from duplicating entries, since the collection throws
            // on repeated names.
            DataSourcesSettings.Clear();
            Adapter.Fill(DataSourcesSettings);

            // Tag Feld wird flexibel genutzt
            // subDatasource, Mandantenrekonstruktion, Mobile, Offline-Version
            foreach (var source in DataSourcesSettings)
            {
                // Any Tag read from the registry is dropped, and every source gets the shared path
                // from the common settings as its connection parameter.
                source.Tag = string.Empty;
                source.ConnectionParameter = ConfigurationService.CommonSettings.PathShared;

                if (DbString.EqualsIgnCase(source.Name, "App"))
                {
                    source.SourceType = DataSourceType.Application;
                }
            }

            return true;
        }

        private IDataSourcesSettingsAdapter _adapter;

        protected override IDataSourcesSettingsAdapter Adapter
        {
            get
            {
                if (_adapter == null)
                {
                    // With any ASP mode set, sources come from the current user's configuration;
                    // otherwise they come from the local machine's. The adapter is cached, so
                    // later Load calls with a different token keep the path from the first one.
                    if (ConfigurationService.CommonSettings.ASPMode != ASPModes.None)
                    {
                        _adapter = DataSourceSettingsRegistryAdapter.LocalUserDataSourceSettingsAdapter(ApplicationToken);
                    }
                    else
                    {
                        _adapter = DataSourceSettingsRegistryAdapter.LocalCommonDataSourceSettingsAdapter(ApplicationToken);
                    }
                }

                return _adapter;
            }
        }
    }
}

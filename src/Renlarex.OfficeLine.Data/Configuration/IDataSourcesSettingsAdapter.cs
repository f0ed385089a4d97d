using System;

namespace Renlarex.OfficeLine.Data.Configuration
{
    /// <summary>
    /// Reads and writes the data source settings of one store.
    /// </summary>
    public interface IDataSourcesSettingsAdapter
    {
        /// <summary>
        /// Raised for each source while Fill loads it; a handler may cancel the item.
        /// </summary>
        event EventHandler<DataSourceSettingEventArgs> DataSourceSettingsLoading;

        void Fill(DataSourceSettingsCollection dataSourceSettingsCollection);
        bool Insert(DataSourceSettings dataSourceSettings);
        bool Update(DataSourceSettings dataSourceSettings);
        bool Delete(string name);
    }
}

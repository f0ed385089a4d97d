/*
 * Loads the data source settings through the common adapter and keeps only those allowed for the
 * current application token. Load stores the token, then clears and refills the collection. While
 * the adapter fills, the handler attached to its loading event sets each given item's source type
 * and sets Cancel when the validator rejects the item. After filling, Load returns false when the
 * validator rejects the count from GetMandators. The adapter and the validator are created on
 * first use, and the validator refreshes itself whenever the token changes.
 */
namespace Renlarex.OfficeLine.Data.Configuration
{
    using System;
    using Renlarex.Core.Tools;
    using Renlarex.Licensing.OfficeLine;
    using Renlarex.OfficeLine.Shared;
    using Renlarex.Settings.OfficeLine;

    public class PublicDataSourcesSettingsManager : DataSourcesSettingsManager
    {
        public PublicDataSourcesSettingsManager()
        {
            this.DataSourcesSettings = new DataSourceSettingsCollection();
        }

        #region IDataSourcesSettingsManager Members

        public override bool Load(ApplicationToken applicationToken)
        {
            // The token must be stored before Fill, because the loading handler reads Validator,
            // and Validator builds or refreshes itself from this token.
            this.ApplicationToken = applicationToken;

            // Clearing first keeps a repeated Load from holding on to settings from an earlier
            // call.
            this.DataSourcesSettings.Clear();
            this.Adapter.Fill(this.DataSourcesSettings);

            if (!this.Validator.ValidateMandators(PublicDataSourcesSettingsManager.GetMandators()))
            {
                return false;
            }

            return true;            
        }
        #endregion

        private IDataSourcesSettingsAdapter _adapter;
        protected override IDataSourcesSettingsAdapter Adapter
        {
            get
            {
                if (this._adapter == null)
                {
                    // The handler is attached only here, when the adapter is first created, so it
                    // is attached once and every Fill through this property runs the type and
                    // validation step.
                    this._adapter = DataSourceSettingsRegistryAdapter.CommonDataSourceSettingsAdapter();
                    this._adapter.DataSourceSettingsLoading += new EventHandler<DataSourceSettingEventArgs>(_adapter_DataSourceSettingsLoading);
                }
                return this._adapter;
            }
        }


        /// <summary>
        /// Sums MandantInfo over the settings whose Applications equals REWEABF, ignoring case,
        /// filling its own collection instead of reading DataSourcesSettings. A -1 on any matching
        /// setting returns -1 at once. For example, matching values 3 and 2 give 5, while 3
        /// followed by -1 gives -1. ValidateMandators rejects -1 unless the token is null or the
        /// licence maximum is 999.
        /// </summary>
        public static int GetMandators()
        {
            // Mandanten zählen (von der Lizenz abhängig)
            var mandantors = 0;

            var settings = new DataSourceSettingsCollection();
            DataSourceSettingsRegistryAdapter.CommonDataSourceSettingsAdapter().Fill(settings);
            foreach (DataSourceSettings eachSetting in settings)
            {
                if (string.Compare(eachSetting.Applications, "REWEABF", StringComparison.OrdinalIgnoreCase) != 0)
                {
                    continue;
                }

                var mandant = (int)eachSetting.MandantInfo.ToInt32();
                if (mandant == -1)
                {
                    return mandant;
                }

                mandantors += mandant;
            }

            return mandantors;
        }        

        /// <summary>
        /// Ermittelt den Datenquellentyp anhand des Datenquellennamens
        /// </summary>
        /// <param name="dataSourceSetting">Datenquelleneinstellung die für die Ermittlung des Datenquellentypen ausgewertet werden soll</param>
        /// <returns>Datenquellentyp</returns>
        public static DataSourceType FigureOutDataSourceType(DataSourceSettings dataSourceSetting)
        {
            // Only a source named OLGlobal is typed Global; every other name gives Main.
            if (dataSourceSetting.Name.EqualsIgnCase("OLGlobal"))
            {
                return DataSourceType.Global;
            }
            else
            {
                return DataSourceType.Main;
            }
        }

        private PublicDataSourcesValidator _validator;
        /// <summary>
        /// Any later token goes through the validator's ApplicationToken setter, which
        /// reinitializes only when the token differs, so the licence and registry reads are not
        /// repeated for the same token.
        /// </summary>
        private PublicDataSourcesValidator Validator
        {
            get
            {
                if (this._validator == null)
                {
                    this._validator = new PublicDataSourcesValidator(this.ApplicationToken);
                }
                else
                {
                    this._validator.ApplicationToken = this.ApplicationToken;
                }

                return this._validator;
            }
        }

        /// <summary>
        /// The source type is set before validation. Besides deciding Cancel, ValidateSetting may
        /// change TransactionsAllowed and Tag on the item.
        /// </summary>
        private void _adapter_DataSourceSettingsLoading(object sender, DataSourceSettingEventArgs e)
        {
            e.Item.SourceType = PublicDataSourcesSettingsManager.FigureOutDataSourceType(e.Item);               
            e.Cancel = !this.Validator.ValidateSetting(e.Item);
        }
    }
}

using System;
using System.Globalization;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Engine;
using Renlarex.Settings.OfficeLine;
using Renlarex.Shared.RealTimeData.Common;

namespace Renlarex.OfficeLine.Shared.RealTimeData.Client
{
    /// <summary>
    /// What the ERP supplies to the Control Center (<see cref="IApplicationContextProvider"/>):
    /// the shared folder and configuration stores of its own settings, and the application context
    /// of a company (<see cref="Mandant"/>) with the settings bag the Control Center was started with.
    /// </summary>
    public class SharedFunctions : IApplicationContextProvider
    {
        /// <summary>
        /// The application part of the ERP's SData addresses (Endpoint/ol/contract/dataset).
        /// </summary>
        private const string SDataApplication = "ol";

        public string PathShared => ConfigurationService.CommonSettings.PathShared;

        public IRegistryAccess CurrentUserConfig => ConfigurationService.ConfigurationAccess.CurrentUserConfig;

        public IRegistryAccess RemoteRegistry => ConfigurationService.ConfigurationAccess.RemoteRegistry;

        /// <summary>
        /// The context of the company and its user: the company's dataset on the SData server the
        /// user's credential is directed to, the company's settings and the application id, title,
        /// date ("ApplicationDate", text) and fiscal year ("AccountingYear") of the bag. The ERP's SData
        /// server serves every package, so it is the one server configuration.
        /// </summary>
        public ApplicationContext GetApplicationInfo(object mandant, object settings)
        {
            var currentMandant = (Mandant)mandant;
            var bag = (ParameterBag)settings;
            var properties = currentMandant.PropertyManager.PropertiesAllUsers;
            var userName = currentMandant.Benutzer.Name;

            var serverInfo = new ApplicationServerContext
            {
                Application = SDataApplication,
                DataSet = currentMandant.DatasetName,
                Credential = currentMandant.Credential
            };
            serverInfo.UpdateEndpoint();

            var context = new ApplicationContext
            {
                DataConnection = currentMandant,
                ApplicationId = bag.StringValues["ApplicationId"],
                ApplicationTitle = bag.StringValues["ApplicationTitle"],
                DatabaseName = currentMandant.MainDevice.SourceConfiguration.Name,
                MandantId = currentMandant.Id,
                MandantName = properties.MandantBezeichnung,
                MandantLand = properties.Laenderkennzeichen,
                MandantWkz = properties.EigenwaehrungWkz,
                Country = properties.Country,
                CurrentUser = userName,
                DisplayName = currentMandant.Security.Users.TryGetItem(userName)?.DisplayName,
                Languages = new[] { CultureInfo.CurrentUICulture.Name },
                IsSOOE = ConfigurationService.CommonSettings.IsSOOE,
                IsManagedService = ConfigurationService.CommonSettings.IsManagedService,
                ApplicationDate = bag.ExistParameter("ApplicationDate") ? DateTime.Parse(bag.StringValues["ApplicationDate"], CultureInfo.CurrentCulture) : DateTime.Today,
                ServerInfo = serverInfo
            };

            if (bag.ExistParameter("AccountingYear"))
                context.ApplicationYear = bag.ShortValues["AccountingYear"];

            context.ServerConfigurations.Add(new Package());
            return context;
        }
    }
}

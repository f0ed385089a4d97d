/*
 * Lazily builds one shared LicenseSettings registry on the first read of LicenseSettings and then
 * returns the same instance. It registers a LicenseSetting per application token, with its two
 * client-check flags and its availability. Most entries go through AddLicenseSetting, which gives
 * each of them the same five sub-application ids. The last five entries are added directly and
 * keep an empty sub-application list. Entries are keyed by token name, compared
 * case-insensitively.
 */
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.Licensing.OfficeLine
{
	

	/// <summary>
	/// Konfiguriert einen RemoteLicenseAdapter.
	/// </summary>
	public static class LicenseConfiguration
	{
		#region internal fields
		/// <summary>
		/// Stays null until LicenseSettings is first read; any later read returns the registry
		/// already stored here without rebuilding it.
		/// </summary>
		internal static LicenseSettings _licenseSettings;
		#endregion

		#region public properties
		/// <summary>
		/// Liefert die LicenseSettings.
		/// </summary>
		public static LicenseSettings LicenseSettings
		{
			get
			{
				if (_licenseSettings == null)
				{
					// The field has to be assigned before any AddLicenseSetting call, because that
					// helper writes into _licenseSettings and would hit a null reference
					// otherwise.
					_licenseSettings = new LicenseSettings();

					// Abf ends up with seven sub-application ids: the five added by
					// AddLicenseSetting, including its own name, followed by Produktion and
					// Produktkonfigurator from the next two lines.
					var licenseSetting = AddLicenseSetting(new LicenseSetting(ApplicationToken.Abf, true, false, LicenseAvailability.PublicApplicationAndSubApplication));
					licenseSetting.SubApplicationIds.Add(ApplicationToken.Produktion.Name);
					licenseSetting.SubApplicationIds.Add(ApplicationToken.Produktkonfigurator.Name);
					AddLicenseSetting(new LicenseSetting(ApplicationToken.Rewe, true, false, LicenseAvailability.PublicApplicationAndSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.Abf2, true, false, LicenseAvailability.PublicApplicationAndSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.BDE, true, false, LicenseAvailability.PublicApplicationAndSubApplication));

					// Each token name may be registered only once, since the keyed collection's
					// Add throws when a name that is already present is added again.
					AddLicenseSetting(new LicenseSetting(ApplicationToken.AddOn, false, false, LicenseAvailability.Public));
					
					AddLicenseSetting(new LicenseSetting(ApplicationToken.System, false, false, LicenseAvailability.SubApplication));

					AddLicenseSetting(new LicenseSetting(ApplicationToken.Produktion, true, false, LicenseAvailability.PublicSubApplication));

					// Produktkonfigurator is the only entry with subApplicationRequiresClients
					// set, and its Switchable flag makes AvailableApplicationIds ask
					// CommonSettings.IsSubApplicationAvailable before listing it.
					AddLicenseSetting(new LicenseSetting(ApplicationToken.Produktkonfigurator, false, true, LicenseAvailability.Public | LicenseAvailability.SubApplication | LicenseAvailability.Switchable));

					AddLicenseSetting(new LicenseSetting(ApplicationToken.AufgabenCenter, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.BI25, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.DMS, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.DMSExtern, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.Mobile, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.Integration, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.AppDesigner, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.ApplicationServer, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.Workflow, false, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.WebClient, true, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.ReadOnlyClient, true, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.FullClient, true, false, LicenseAvailability.PublicSubApplication));

					AddLicenseSetting(new LicenseSetting(ApplicationToken.XRM, true, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.XRMBasic, true, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.XRMProfessional, true, false, LicenseAvailability.PublicSubApplication));
					AddLicenseSetting(new LicenseSetting(ApplicationToken.XRMEnterprise, true, false, LicenseAvailability.PublicSubApplication));

					// These entries bypass AddLicenseSetting, so for their ids
					// AvailableApplications yields only the entries carrying the PublicApplication
					// flag.
					_licenseSettings.Add(new LicenseSetting(ApplicationToken.BI, false, false, LicenseAvailability.PublicSubApplication));
					_licenseSettings.Add(new LicenseSetting(ApplicationToken.BI20, false, false, LicenseAvailability.PublicSubApplication));
					_licenseSettings.Add(new LicenseSetting(ApplicationToken.BI20Admin, false, false, LicenseAvailability.PublicSubApplication));
					_licenseSettings.Add(new LicenseSetting(ApplicationToken.BI25Admin, false, false, LicenseAvailability.PublicSubApplication));
					_licenseSettings.Add(new LicenseSetting(ApplicationToken.Zeitwirtschaft, false, false, LicenseAvailability.PublicSubApplication));

				}
				return _licenseSettings;
			}
		}
		#endregion

		#region private methods
		/// <summary>
		/// Adds the System, Abf, Abf2, Rewe and BDE names to the setting before storing it.
		/// AvailableApplications looks up each of these names through the indexer, so all five must
		/// stay registered. The same instance is returned so callers can append further ids.
		/// </summary>
		private static LicenseSetting AddLicenseSetting(LicenseSetting setting)
		{
			setting.SubApplicationIds.Add(ApplicationToken.System.Name);
			setting.SubApplicationIds.Add(ApplicationToken.Abf.Name);
			setting.SubApplicationIds.Add(ApplicationToken.Abf2.Name);
			setting.SubApplicationIds.Add(ApplicationToken.Rewe.Name);
			setting.SubApplicationIds.Add(ApplicationToken.BDE.Name);
			return _licenseSettings.Add(setting);
		}
		#endregion
	}
}

using System;
using System.Collections;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.Collections.Specialized;
using System.Linq;
using Renlarex.Core.Tools;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.Licensing.OfficeLine
{
	/// <summary>
	/// LicenseSettings für eine ApplicationToken.
	/// </summary>
	public class LicenseSetting
	{
		#region private fields
		/// <summary>
		/// Created once and exposed read-only, so callers fill it through the property rather than
		/// replacing it.
		/// </summary>
		private readonly StringCollection _subApplicationIds = new StringCollection();
		private bool _subApplicationRequiresClients;
		private bool _applicationRequiresClients;
		private ApplicationToken _applicationToken;
		private LicenseAvailability _availability;
		#endregion

		#region constructor
		/// <summary>
		/// Standardkonsruktor.
		/// </summary>
		public LicenseSetting()
		{
		}

		/// <summary>
		/// Standardkonsruktor.
		/// </summary>
		/// <param name="applicationToken">Applikationstoken.</param>
		/// <param name="applicationRequiresClients">Prüft die Clientlizenz um die Datenbank zu verbinden.</param>
		/// <param name="subApplicationRequiresClients">Prüft die Clientlizenz bei einer SubApplication.</param>
		/// <param name="availability">Verfügbarkeit.</param>
		public LicenseSetting(ApplicationToken applicationToken, Boolean applicationRequiresClients, Boolean subApplicationRequiresClients, LicenseAvailability availability)
		{
			_applicationToken = applicationToken;
			_applicationRequiresClients = applicationRequiresClients;
			_subApplicationRequiresClients = subApplicationRequiresClients;
			_availability = availability;
		}
		#endregion

		#region public properties
		/// <summary>
		/// ProductCode.
		/// </summary>
		public ApplicationToken ApplicationToken
		{
			get
			{
				return _applicationToken;
			}
			set
			{
				_applicationToken = value;
			}
		}

		/// <summary>
		/// Prüft Client.
		/// </summary>
		public bool SubApplicationRequiresClients
		{
			get
			{
				return _subApplicationRequiresClients;
			}
			set
			{
				_subApplicationRequiresClients = value;
			}
		}

		/// <summary>
		/// Prüft Client.
		/// </summary>
		public bool ApplicationRequiresClients
		{
			get
			{
				return _applicationRequiresClients;
			}
			set
			{
				_applicationRequiresClients = value;
			}
		}

		/// <summary>
		/// Availability.
		/// </summary>
		public LicenseAvailability Availability
		{
			get
			{
				return _availability;
			}
			set
			{
				_availability = value;
			}
		}

		/// <summary>
		/// Mögliche SubApplicationsIds.
		/// </summary>
		public StringCollection SubApplicationIds
		{
			get
			{
				return _subApplicationIds;
			}
		}
		#endregion
	}

	/// <summary>
	/// Auflistung von LicenseSettings.
	/// </summary>
	public class LicenseSettingCollection : KeyedCollection<string, LicenseSetting>
	{
		#region constructors
		/// <summary>
		/// Konstruktor.
		/// </summary>
		public LicenseSettingCollection()
			: base(StringComparer.OrdinalIgnoreCase)
		{
		}
		#endregion

		#region protected methods
		/// <summary>
		/// Liefert den Key für das Item.
		/// </summary>
		/// <param name="item">Item.</param>
		/// <returns>Key für das Item.</returns>
		protected override string GetKeyForItem(LicenseSetting item)
		{
			// Assumes ApplicationToken is set; a setting without a token throws when it is added.
			return item.ApplicationToken.Name;
		}
		#endregion
	}

	/// <summary>
	/// Alle LicenseSettings.
	/// </summary>
	public class LicenseSettings
	{
		#region private fields
		private LicenseSettingCollection _allSettings;
		#endregion

		#region constructors
		/// <summary>
		/// Konstruktor.
		/// </summary>
		public LicenseSettings()
		{
			_allSettings = new LicenseSettingCollection();
		}
		#endregion

		#region internal methods
		/// <summary>
		/// Fügt die LicenseSettings hinzu.
		/// </summary>
		/// <param name="setting">Setting.</param>
		/// <returns>Das hinzugefügte Setting.</returns>
		internal LicenseSetting Add(LicenseSetting setting)
		{
			// Throws if a setting with the same application name is already present.
			_allSettings.Add(setting);
			return setting;
		}
		#endregion

		#region public properties
		/// <summary>
		/// Liefert als Collection.
		/// </summary>
		public LicenseSettingCollection AllSettings
		{
			get
			{
				return _allSettings;
			}
		}

		/// <summary>
		/// Public verfügbare Anwendungen.
		/// </summary>
		public IEnumerable<LicenseSetting> AllLicensableApplications
		{
			get
			{
				foreach (LicenseSetting setting in _allSettings)
				{
					// Yields settings whose Availability has the Licensable flag set.
					if (BitOperations.IsTrue((int) setting.Availability, (int) LicenseAvailability.Licensable))
					{
						yield return setting;
					}
				}
			}
		}

		/// <summary>
		/// Liefert alle verfügbaren Anwendungen zur ApplicationId.
		/// </summary>
		/// <param name="applicationId">Applikation.</param>
		/// <returns>Anwendungen.</returns>
		public IEnumerable<LicenseSetting> AvailableApplications(string applicationId)
		{
			//Alle Applications die Public sind!
			foreach (LicenseSetting setting in _allSettings)
			{
				if (BitOperations.IsTrue((int)setting.Availability, (int)LicenseAvailability.PublicApplication))
				{
					yield return setting;
				}
			}

			// An unknown applicationId adds no sub-applications; only the public ones are
			// returned.
			if (_allSettings.Contains(applicationId))
			{
				LicenseSetting licenseSetting = _allSettings[applicationId];
				foreach (string subApplicationId in licenseSetting.SubApplicationIds)
				{
					// Throws if a listed sub-application id has no setting of its own in the
					// collection.
					yield return _allSettings[subApplicationId];
				}
			}
		}


		/// <summary>
		/// Liefert alle verfügbaren Anwendungen zur ApplicationId. Beachtet Parametereinstellungen an der Konfiguration die
		/// das Anzeigen von Subapplications verhindert.
		/// </summary>
		/// <param name="applicationId">Applikation.</param>
		/// <param name="forAllUsers">Prüfung der Anwendung auf Benutzergruppenebene.</param>
		/// <returns>Liefert die Anwendungen.</returns>
		public string[] AvailableApplicationIds(string applicationId, bool forAllUsers)
		{
			List<string> applicationIds = new List<string>();
			ApplicationToken applicationToken = ApplicationToken.FromName(applicationId);
			foreach (LicenseSetting licenseSetting in AvailableApplications(applicationId))
			{
				// Only switchable settings are checked against the configuration for the user or
				// user group; all others are always added.
				if (BitOperations.IsTrue((int) licenseSetting.Availability, (int) LicenseAvailability.Switchable))
				{
					if (ConfigurationService.CommonSettings.IsSubApplicationAvailable(applicationToken, licenseSetting.ApplicationToken,
					                                                          forAllUsers))
					{
						applicationIds.Add(licenseSetting.ApplicationToken.Name);
					}
				}
				else
				{
					applicationIds.Add(licenseSetting.ApplicationToken.Name);
				}
			}

			return applicationIds.ToArray();
		}
		#endregion
	}
}

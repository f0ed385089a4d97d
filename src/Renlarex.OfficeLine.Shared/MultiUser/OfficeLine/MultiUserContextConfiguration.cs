/*
 * Builds the connection parameters that a multi-user context sends for one named context. The
 * constructor copies user, server, database, client id and version into one
 * MultiUserConnectionParameter. It then fills name, station limit, customer id and line from the
 * license. After that, the running executable's file name, named-user states and the system
 * license may override the name and the station limit. GetConnectionParameters hands out that same
 * instance, so a later ChangeUserContext edits what callers already hold, while
 * GetConnectionParametersForValidation clones it once per sub-application license that requires
 * clients.
 */
using System;
using System.Collections.Generic;
using Microsoft.Win32;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Settings;
using Renlarex.Core.Tools;
using Renlarex.Core.Licensing;
using Renlarex.OfficeLine.Shared;
using Renlarex.Licensing.OfficeLine;

using Renlarex.Settings.OfficeLine;
using Renlarex.OfficeLine.Shared.Helpers;

namespace Renlarex.MultiUser.OfficeLine
{
	/// <summary>
	/// Implements IMultiUserContextConfigurationProvider; the parameter object is created once per
	/// instance and is changed in place rather than rebuilt.
	/// </summary>
	public class MultiUserContextConfiguration : IMultiUserContextConfigurationProvider
	{
		private readonly string _name;
		private readonly ILicense _license;
		/// <summary>
		/// The single parameter object returned by GetConnectionParameters and used as the template
		/// for the validation clones.
		/// </summary>
		private readonly MultiUserConnectionParameter _parameter;

		public MultiUserContextConfiguration(string name, ILicense license, string userName, string serverName, string databaseName, short mandantId, string applicationVersion)
		{
			_name = name;
			_license = license;
			_parameter = new MultiUserConnectionParameter();
			_parameter.UserName = userName;
			_parameter.ServerName = serverName;
			_parameter.DatabaseName = databaseName;
            _parameter.ClientId = mandantId; 
			_parameter.ApplicationVersion = applicationVersion;

			// Order matters: the license step sets ApplicationName, which the calling-application
			// step compares against token names before overriding name and MaxStations; in the
			// reverse order the license values would overwrite those overrides.
			SetParametersByLicense(_parameter, license);
			SetParametersByCallingApplication(_parameter, userName);
		}

		public string Name
		{
			get { return _name; }
		}

		/// <summary>
		/// Only the user name changes; MaxStations and the application name, which the constructor
		/// derived partly from the previous user's named-user state, are not recalculated.
		/// </summary>
		public void ChangeUserContext(string userId)
		{
			_parameter.UserName = userId;
		}

		/// <summary>
		/// Returns the field itself, so changes made by a caller or by ChangeUserContext are
		/// visible to everyone holding it.
		/// </summary>
		public MultiUserConnectionParameter GetConnectionParameters()
		{
			return _parameter;
		}

		public MultiUserConnectionParameter[] GetConnectionParametersForValidation()
		{
			List<MultiUserConnectionParameter> parameterList = new List<MultiUserConnectionParameter>();
			// Each clone starts from the fully adjusted parameters, including user, database and
			// calling-application overrides, and then gets name, station limit, customer id and
			// line from the sub-license; the calling-application rules are not applied again. When
			// no license matches, the result is an empty array.
			foreach (ILicense license in LicenseService.LicenseInfo.GetSubApplicationLicensesRequiringClients(_license.ApplicationToken, false))
			{
				MultiUserConnectionParameter newParameter = _parameter.Clone();
				SetParametersByLicense(newParameter, license);
				parameterList.Add(newParameter);
			}

			return parameterList.ToArray();
		}

		/// <summary>
		/// Copies name, client count (as MaxStations), customer id and application line from one
		/// license. Customer id is 0 on a hosted server or when BitOperations.IsTrue holds for
		/// status and 2, otherwise the license serial number. Option 128 is checked before 256, so
		/// a license with both gets ApplicationLine 50, and one with neither leaves the previous
		/// value.
		/// </summary>
		private static void SetParametersByLicense(MultiUserConnectionParameter parameters, ILicense license)
		{
			// ApplicationName and RealApplicationName start equal; later steps change only
			// ApplicationName.
			parameters.ApplicationName = license.ApplicationToken.Name;
			parameters.RealApplicationName = license.ApplicationToken.Name;
			parameters.MaxStations = license.Clients;

			// CustomerId:
			// Für gehostete Server wird 0 als CustomerId verwendet, weil diese Lizenzen nur erfolgreich gestartet werden können,
			// wenn der passende Kunde erkannt wird (Rollenberechtigungen o.ä.). Wenn eine andere Kundennummer als CustomerId
			// verwendet würde, dann würde das Anmelden vor der Authentifizierung abgelehnt. Gehostete Lizenzen können nicht einer
			// bestimmten (lokalen) Kundennummer zugeordnet werden, deshalb wird die Prüfung auf 0 verwendet.
			if (ConfigurationService.CommonSettings.IsHostedServer)
				parameters.CustomerId = 0;
			else
				parameters.CustomerId = BitOperations.IsTrue((int)license.Status, 2) ? 0 : license.SerialNumber;

			// ApplicationLine:
			if (license.OptionAvailable(128))
				parameters.ApplicationLine = 50;

			else if (license.OptionAvailable(256))
				parameters.ApplicationLine = 100;
		}

        /// <summary>
        /// Applies overrides keyed on the running executable's file name and on ApplicationName, in
        /// a fixed order; some branches return at once, others fall through so that a later rule
        /// can replace name or MaxStations again. For example, in an application-server process the
        /// name becomes "Office Line Application Server", so the Abf/Rewe checks below no longer
        /// match.
        /// </summary>
        private static void SetParametersByCallingApplication(MultiUserConnectionParameter parameters, string userName)
		{
			// Every test below uses EndsWith on this module path, so only its trailing file name
			// decides.
			string moduleName = WindowsApi.GetModuleFileName();

			// Thanks to the short-circuit &&, the license check runs only when the file name
			// matches; without that license, processing continues with the other rules.
			if (moduleName.EndsWith("Renlarex.OfficeLine.Pps.BetriebsdatenerfassungServer.exe", StringComparison.InvariantCultureIgnoreCase)
				&& IsBdeServerLicenseAvailable())
			{
				// BDE-Server
				parameters.ApplicationName = "BDE-Server";
				parameters.MaxStations = 32267;
				// Returning here keeps all later rules from altering the BDE-Server values.
				return;
			}

			// Optionale Registrierprozesse können lizenzenthaltene Clients berücksichtigen
			if (StringHelper.EqualsIgnCase(ApplicationToken.Rewe.Name, parameters.ApplicationName) &&
				moduleName.EndsWith("HANDWERK.EXE", StringComparison.OrdinalIgnoreCase))
			{
				// Prüfungen für aktuelle Versionen ab 6.0
				int hwpClients = 0;
				// Candidates are tried from newest to oldest and the first non-zero count wins;
				// versions 62 to 52 go through GetHwpClientsV2 (current-user registry, timestamped
				// value) and 51 to 40 through GetHwpClients (local-machine registry), matching
				// each helper's version guard.
				if (hwpClients == 0)
					hwpClients = GetHwpClientsV2(@"Software\Sage\Handwerk\ELBELORFibu.dll", "Key", 62, true);
				if (hwpClients == 0)
					hwpClients = GetHwpClientsV2(@"Software\Sage\Handwerk\ELBELORFibu.dll", "Key", 61, true);
				if (hwpClients == 0)
					hwpClients = GetHwpClientsV2(@"Software\Sage\Handwerk\ELBELORFibu.dll", "Key", 60, true);

                // Prüfungen für veraltete / unbekannte Versionen <= 5.4
                if (hwpClients == 0)
                    hwpClients = GetHwpClientsV2(@"Software\Sage\Handwerk\ELBELORFibu.dll", "Key", 54, true);
				if (hwpClients == 0)
					hwpClients = GetHwpClientsV2(@"Software\Sage\Handwerk\ELBELORFibu.dll", "Key", 53, true);
				if (hwpClients == 0)
					hwpClients = GetHwpClientsV2(@"Software\Sage\Handwerk\ELBELORFibu.dll", "Key", 52, true);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\5.1", "Lizenz1", 51);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\5.0", "Lizenz1", 50);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\4.7", "Lizenz1", 47);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\4.6", "Lizenz1", 46);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\4.5", "Lizenz1", 45);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\4.4", "Lizenz1", 44);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\4.3", "Lizenz1", 43);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\Handwerk\4.2", "Lizenz1", 42);
				if (hwpClients == 0)
                    hwpClients = GetHwpClients(@"Software\Sage\ELBELOR\Handwerk\4.1", "Lizenz1", 41);
				if (hwpClients == 0)
					hwpClients = GetHwpClients(@"Software\Sage\ELBELOR\Handwerk\4.0", "Lizenz1", 40);

				// Reached even when every lookup returned 0, in which case MaxStations is 0; the
				// return skips all later rules, including the named-user checks.
				parameters.ApplicationName = "HWP";
				parameters.MaxStations = hwpClients;
				return;
			}

			if (StringHelper.EqualsIgnCase(ApplicationToken.BI.Name, parameters.ApplicationName) ||
				StringHelper.EqualsIgnCase(ApplicationToken.BI20.Name, parameters.ApplicationName) ||
				StringHelper.EqualsIgnCase(ApplicationToken.BI25.Name, parameters.ApplicationName))
			{

				// Only MaxStations is raised; the BI name is kept and nothing returns, so later
				// rules still apply.
				if (moduleName.EndsWith("EXCEL.EXE", StringComparison.OrdinalIgnoreCase))
				{
					// BI-Runtime
					parameters.MaxStations = 32267;
				}
			}

			if (StringHelper.EqualsIgnCase(ApplicationToken.Zeitwirtschaft.Name, parameters.ApplicationName))
			{
				if (moduleName.EndsWith("ZEITWIRTSCHAFT.EXE", StringComparison.OrdinalIgnoreCase) ||
					moduleName.EndsWith("ZEITWIRTSCHAFTSDIENST.EXE", StringComparison.OrdinalIgnoreCase))
				{
					parameters.MaxStations = 99;
				}
			}

			// Both conditions must hold; after renaming, the name no longer equals the Abf token,
			// so the Abf/Rewe checks below are skipped.
			if (StringHelper.EqualsIgnCase(ApplicationToken.Abf.Name, parameters.ApplicationName) &&
				moduleName.EndsWith("Renlarex.OfficeLine.JobExecution.exe", StringComparison.OrdinalIgnoreCase))
			{
				parameters.MaxStations = 32767;
				parameters.ApplicationName = "Webshop-Job-Execution";
			}

            // Applies whatever the license's application name is, and overrides any name and
            // MaxStations set earlier in this method.
            if (moduleName.EndsWith("Renlarex.ApplicationServer.WindowsService.exe", StringComparison.OrdinalIgnoreCase)
				|| moduleName.EndsWith("Renlarex.ApplicationServer.ConsoleHost.exe", StringComparison.OrdinalIgnoreCase)
				|| moduleName.EndsWith("Renlarex.ApplicationServer.IsolationProcess.exe", StringComparison.OrdinalIgnoreCase)
				|| moduleName.EndsWith("Renlarex.ApplicationServer.WorkerProcess.exe", StringComparison.OrdinalIgnoreCase))
			{
				parameters.ApplicationName = "Office Line Application Server";
				parameters.MaxStations = 32267;
			}

			// Auf NamedUser prüfen (Applikationsname Wartung)
			if (parameters.ApplicationName == ApplicationToken.Abf.Name || parameters.ApplicationName == ApplicationToken.Rewe.Name)
			{
				// A plain named user gets one station and returns; a manipulated state sets 0
				// stations but continues, and since the name is no longer Abf or Rewe, the EC
				// block below is skipped while the MSAccess check can still run.
				NamedUserState state = NamedUsers.GetNamedUserState(userName, "Wartung");
				if (state == NamedUserState.IsNamedUser)
				{
					parameters.ApplicationName = "OL-Wartung";
					parameters.MaxStations = 1;
					return;
				}
				else if (state == NamedUserState.IsManipulatedNamedUser)
				{
					// Manipulation erkannt
					parameters.ApplicationName = "OL-Wartung";
					parameters.MaxStations = 0;
				}
			}

			// Auf NamedUser prüfen
			if (moduleName.EndsWith(@"MSAccess.exe", StringComparison.OrdinalIgnoreCase))
			{
				// A named read-only user gets the ReadOnlyClient license count, or 0 without that
				// license; a manipulated state sets 0 and continues with the remaining checks.
				NamedUserState state = NamedUsers.GetNamedUserState(userName, ApplicationToken.ReadOnlyClient.Name);
				if (state == NamedUserState.IsNamedUser)
				{
					parameters.ApplicationName = "Readonly-Client";
					parameters.MaxStations = GetReadonlyClients();
					return;
				}
				else if (state == NamedUserState.IsManipulatedNamedUser)
				{
					// Manipulation erkannt
					parameters.ApplicationName = "Readonly-Client";
					parameters.MaxStations = 0;
				}
			}

			// Auf Ext. Controlling prüfen (nur für Anwendung Abf bzw. Rewe, nur "Not-Aus" über liseId 32768)
			if (parameters.ApplicationName == ApplicationToken.Abf.Name || parameters.ApplicationName == ApplicationToken.Rewe.Name)
			{
				// For Abf and Rewe the system license decides the limit: invalid gives 0, valid
				// without option 32768 gives the FullClient count.
				ILicense license = LicenseService.LicenseInfo.GetLicense(ApplicationToken.System);
				if (license.IsValid())
				{
					if (license.OptionAvailable(32768))
					{
						// When this state is 0, a second check against the FullClient name
						// follows: named full-client users get the FullClient count, everyone else
						// 0, and the method returns. Any other state appends "-EC" to the name.
						NamedUserState state = NamedUsers.GetNamedUserState(userName, parameters.ApplicationName);
						if (state == 0)
						{
							state = NamedUsers.GetNamedUserState(userName, ApplicationToken.FullClient.Name);
							if (state == NamedUserState.IsNamedUser)
							{
								// Spezielle Logins für AbF oder SiS -> AbF-Clients
								parameters.MaxStations = GetFullClients();
							}
							else
							{
								// Anwender (und FULL-CLIENTS) sind im EC-Controlling nicht erlaubt
								parameters.MaxStations = 0;
							}
							return;
						}

						// Spezielle Login-Varianten (EC-Controlling)
						parameters.ApplicationName += "-EC";

						// Only the manipulated state clears the limit; a regular named-user state
						// keeps the MaxStations taken from the license.
						if (state == NamedUserState.IsManipulatedNamedUser)
						{
							// Manipulation in Applikation oder SiS -> AbF-Clients sind nicht erlaubt
							parameters.MaxStations = 0;
						}
					}
					else
					{
						// Standardfall: es baut sich keine Verbindung auf
						parameters.MaxStations = GetFullClients();
					}
				}
				else
				{
					// Falscher License-Key erkannt -> niemals darf eine Verbindung aufgebaut werden
					parameters.MaxStations = 0;
				}
			}
		}

		/// <summary>
		/// Returns 0 instead of calling GetLicense when the ReadOnlyClient license is not
		/// available.
		/// </summary>
		private static int GetReadonlyClients()
		{
			if (!LicenseService.LicenseInfo.IsLicenseAvailable(ApplicationToken.ReadOnlyClient))
				return 0;

			return LicenseService.LicenseInfo.GetLicense(ApplicationToken.ReadOnlyClient).Clients;
		}

		/// <summary>
		/// Same guard as GetReadonlyClients, for the FullClient token.
		/// </summary>
		private static int GetFullClients()
		{
			if (!LicenseService.LicenseInfo.IsLicenseAvailable(ApplicationToken.FullClient))
				return 0;

			return LicenseService.LicenseInfo.GetLicense(ApplicationToken.FullClient).Clients;
		}

		/// <summary>
		/// Gets the ELBELOR/HWP Clients from HKLM-Registry (classic method).
		/// </summary>
		/// <remarks>
		/// This method handles .NET 2.0 /.NET 4.0 Registry compatibility issue
		/// </remarks>
		private static int GetHwpClients(string registrySubKey, string registryValue, int version)
		{
			// Handles only versions up to 51; later ones belong to GetHwpClientsV2, so the lookup
			// chain can call both helpers for a version without double handling.
			if (version > 51)
				return 0;

			// Read from the local-machine registry and converted with invariant culture; an empty
			// result means not found and gives 0.
			string encrypted = Convert.ToString(LocalMachineRegistryAccess.QueryValue("", registryValue, ""/*unused value*/, registrySubKey), System.Globalization.CultureInfo.InvariantCulture);
			if (!string.IsNullOrEmpty(encrypted))
			{
				using (LicenseReader reader = LicenseManager.ExecuteReader(encrypted))
				{
					// Only ErrorCode 0 yields a count; any other code falls through to 0, and the
					// using block disposes the reader on both paths.
					LicenseItem item = reader.GetLicenseItem(1, 80, version);
					if (item.ErrorCode == 0)
						return item.MaxUser;	// (default for HWP 2003)
				}
			}

			return 0;	// not found
		}

		/// <summary>
		/// Gets the ELBELOR/HWP Clients from HKCU-Registry since V5.2 (without and with Primus-SQL requirement).
		/// </summary>
		/// <remarks>
		/// This method handles .NET 2.0 /.NET 4.0 Registry compatibility issue
		/// </remarks>
		private static int GetHwpClientsV2(string registrySubKey, string registryValue, int version, bool checkPrimusSQL)
		{
			if (version < 52)
				return 0;

			// Reads from the current-user registry, unlike the classic method; a missing or empty
			// value is logged and gives 0.
			string encrypted = Convert.ToString(CurrentUserRegistryAccess.QueryValue("", registryValue, ""/*unused value*/, registrySubKey), System.Globalization.CultureInfo.InvariantCulture);
			if (string.IsNullOrEmpty(encrypted))
			{
				Logger.LogVerbose("Keine HWP-/Primus-SQL-Lizenz in der Registry gefunden.");
				return 0;
			}

			Tuple<string, DateTime> hwpLicenseInfo;
			try
			{
				// Decryption yields the license string and a timestamp; any exception is logged
				// and turned into 0, so it does not propagate to the caller.
				hwpLicenseInfo = HwpHelpers.Decrypt(encrypted);
			}
			catch (Exception ex)
			{
				Logger.LogVerbose("Fehler beim Entschlüsseln der HWP-/Primus-SQL-Lizenz. {0}", ex);
				return 0; //#23360227: Absturz der BDE mit HWP	3/2015
			}

			TimeSpan deltaTime = DateTime.Now - hwpLicenseInfo.Item2;
			if (deltaTime.Hours > 24)
			{
				Logger.LogVerbose("Die in der Registry gefundene HWP-/Primus-SQL-Lizenz ist zu alt.");
				return 0;
			}

			try
			{
				using (LicenseReader reader = LicenseManager.ExecuteReader(hwpLicenseInfo.Item1))
				{
					// Item 80 is tried first; a non-zero error code is logged and, when
					// checkPrimusSQL is set, item 70 is read with a fresh reader from the same
					// decrypted string. Every caller in this class passes true.
					LicenseItem item = reader.GetLicenseItem(1, 80, version);
					if (item.ErrorCode == 0)
					{
						Logger.LogVerbose(string.Format("{0} HWP-Clients in der Registry gefunden.", item.MaxUser.ToString()));
						return item.MaxUser;	// (default for HWP 2003)					
					}
					else
						Logger.LogVerbose(string.Format("Fehlercode {0} beim Auslesen der HWP-Lizenz zur Ermittlung der Anzahl der HWP-Clients.", item.ErrorCode.ToString()));
				}
			}
			catch (Exception ex)
			{
				Logger.LogVerbose("Fehler beim Auswerten der HWP-Lizenz. {0}", ex);
                return 0; //#23360227: Absturz der BDE mit HWP	3/2015
			}

			if (checkPrimusSQL)
			{
				try
				{
					using (LicenseReader reader = LicenseManager.ExecuteReader(hwpLicenseInfo.Item1))
					{
						LicenseItem item = reader.GetLicenseItem(1, 70, version);
						if (item.ErrorCode == 0)
						{
							Logger.LogVerbose(string.Format("{0} Primus-SQL-Clients in der Registry gefunden.", item.MaxUser.ToString()));
							return item.MaxUser;	// (default for HWP 2003)					
						}
						else
							Logger.LogVerbose(string.Format("Fehlercode {0} beim Auslesen der Primus-SQL-Lizenz zur Ermittlung der Anzahl der Primus-SQL-Clients.", item.ErrorCode.ToString()));
					}
				}
				catch (Exception ex)
				{
					Logger.LogVerbose("Fehler beim Auswerten der Primus-SQL-Lizenz. {0}", ex);
					return 0; //#23360227: Absturz der BDE mit HWP (sicherheitshalber)	3/2015
				}
			}

			// Reached when both item lookups return error codes, or when item 80 fails and
			// checkPrimusSQL is false.
			return 0;	// not found
		}

		private static string HwpDecrypt(string encrypted)
		{
			return encrypted;
		}

		/// <summary>
		/// Requires both the Abf license and the BDEGrundmodul option; if either is missing, the
		/// result is false.
		/// </summary>
		private static bool IsBdeServerLicenseAvailable()
		{
			if (!LicenseService.LicenseInfo.IsLicenseAvailable(ApplicationToken.Abf))
				return false;

			if (!LicenseService.LicenseInfo.OptionAvailable(LicenseOptionsProduktion.BDEGrundmodul))
				return false;

			return true;
		}

		/// <summary>
		/// Each access goes through ConfigurationService, so the registry accessor is fetched anew
		/// on every call.
		/// </summary>
		private static IRegistryAccess LocalMachineRegistryAccess
		{
#pragma warning disable 0436
			get { return ConfigurationService.ConfigurationAccess.LocalMachineRegistry; }
		}

		private static IRegistryAccess CurrentUserRegistryAccess
		{
			get { return ConfigurationService.ConfigurationAccess.CurrentUser; }
		}

		private static IRegistryAccess CommonRegistryAccess
		{
			get { return ConfigurationService.ConfigurationAccess.RemoteRegistry; }
		}
#pragma warning restore 0436
	}
}

using System;
using System.Collections.Generic;
using System.Diagnostics.CodeAnalysis;
using System.Diagnostics.Contracts;
using NotNullAttribute = JetBrains.Annotations.NotNullAttribute;
using System.Globalization;
using Renlarex.Core.Licensing;
using Renlarex.Core.Settings;
using Renlarex.OfficeLine.Shared;
using Renlarex.OfficeLine.Shared.Properties;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.Licensing.OfficeLine
{
	/// <summary>
	/// Basisklasse für Lizenzprüfungen.
	/// </summary>
	public class LicenseInfoBase
	{
		/// <summary>
		/// Loaded once on first access through CustomerInfo and kept for the lifetime of this
		/// instance.
		/// </summary>
		private LicenseCustomerInfo _customerInfo;
		private readonly ILicensePolicy _licensePolicy;
		/// <summary>
		/// Stay null on non-hosted installations; ValidateMatchcodes then lets every token pass.
		/// </summary>
		private List<ApplicationToken> _matchcodes;
		private List<ApplicationToken> _matchcodesToCheck;

		/// <summary>
		/// Standardkonstruktor.
		/// </summary>
		/// <param name="licensePolicy">Lizenzpolicy mit der geprüft wird.</param>
		internal LicenseInfoBase([NotNull] ILicensePolicy licensePolicy)
		{
			// The policy is used by every check, so a missing one is rejected here instead of
			// failing on first use.
			if(licensePolicy == null)
			{
				throw new ArgumentNullException("licensePolicy");
			}

			_licensePolicy = licensePolicy;

			// Reads the matchcode lists once in the constructor; changes in the registry after
			// this are not seen by this instance.
			InitMachcodes();
		}

		#region properties
		/// <summary>
		/// Gibt die Lizenzpolicy zurück.
		/// </summary>
		[NotNull]
		public ILicensePolicy Policy
		{
			get { return _licensePolicy; }
		}

		/// <summary>
		/// Gibt die Informationen über den Kunden zurück.
		/// </summary>
		[NotNull]
		public LicenseCustomerInfo CustomerInfo
		{
			// If the policy returns null, the next access asks the policy again because null is
			// not cached.
			get { return _customerInfo ?? (_customerInfo = Policy.GetLicenseCustomerInfo()); }
		}
		#endregion

		#region public methods
		/// <summary>
		/// Gibt die Informationen zur Lizenz.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <returns>Lizenzinformation.</returns>
		[NotNull]
		public ILicense GetLicense(ApplicationToken applicationToken)
		{
			// A token restricted on this hosted installation yields an invalid licence carrying
			// the reason, without asking the policy.
			if(!ValidateMatchcodes(applicationToken))
			{
				return License.NewInvalidLicense(applicationToken, Resources.LicenseInvalidApplicationId);
			}

			return _licensePolicy.GetLicense(applicationToken);
		}

		/// <summary>
		/// Prüft ob eine Lizenz vorhanden ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool IsLicenseAvailable(ApplicationToken applicationToken)
		{
			if(!ValidateMatchcodes(applicationToken))
			{
				return false;
			}

			// Only reports whether a licence could be built, not whether options or country match.
			return !_licensePolicy.GetLicense(applicationToken).Failed;
		}

		/// <summary>
		/// Prüft ob eine Lizenz gültig ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool IsValid(ApplicationToken applicationToken)
		{
			if(!ValidateMatchcodes(applicationToken))
			{
				return false;
			}

			return _licensePolicy.GetLicense(applicationToken).IsValid();
		}

		/// <summary>
		/// Prüft ob eine Option in der Lizenz enthalten ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <param name="optionFlags">Option</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool OptionAvailable(ApplicationToken applicationToken, int optionFlags)
		{
			return OptionAvailable(applicationToken, optionFlags, false, false);
		}

		/// <summary>
		/// Prüft ob eine Option in der Lizenz enthalten ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <param name="optionFlags">Option</param>
		/// <param name="matchAll">Alle Flags müssen enthalten sein, ansonsten wird false geliefert.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool OptionAvailable(ApplicationToken applicationToken, int optionFlags, bool matchAll)
		{
			return OptionAvailable(applicationToken, optionFlags, matchAll, false);
		}

		/// <summary>
		/// Prüft ob eine Option in der Lizenz enthalten ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <param name="optionFlags">Option.</param>
		/// <param name="matchAll">Alle Flags müssen enthalten sein, ansonsten wird false geliefert.</param>
		/// <param name="ignoreSuppressedOptions">Ignoriert ausgeblendete Optionen.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool OptionAvailable(ApplicationToken applicationToken, int optionFlags, bool matchAll, bool ignoreSuppressedOptions)
		{
			// Every public check starts with the matchcode filter so hosted restrictions apply
			// before the licence is consulted.
			if(!ValidateMatchcodes(applicationToken))
			{
				return false;
			}

			return _licensePolicy.GetLicense(applicationToken).OptionAvailable(optionFlags, matchAll, ignoreSuppressedOptions);
		}

		/// <summary>
		/// Prüft ob ein Land in der Lizenz enthalten ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <param name="country">Land.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool CountryAvailable(ApplicationToken applicationToken, Int16 country)
		{
			if(!ValidateMatchcodes(applicationToken))
			{
				return false;
			}

			return _licensePolicy.GetLicense(applicationToken).CountryAvailable(country);
		}

		/// <summary>
		/// Prüft ob die angegeben Optionen und das Land in der Lizenz enthalten ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <param name="optionFlags">Option.</param>
		/// <param name="country">Land.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		public bool Validate(ApplicationToken applicationToken, int optionFlags, Int16 country)
		{
			return Validate(applicationToken, optionFlags, country, false, false);
		}

		/// <summary>
		/// Prüft ob die angegeben Optionen und das Land in der Lizenz enthalten ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <param name="optionFlags">Option.</param>
		/// <param name="country">Land.</param>
		/// <param name="matchAll">Alle Flags müssen enthalten sein, ansonsten wird false geliefert.</param>
		/// <param name="ignoreSuppressedOptions">Ignoriert ausgeblendete Optionen.</param>
		/// <returns>Status der Lizenz.</returns>
		[Pure]
		[SuppressMessage("Microsoft.Design", "CA1062:Validate arguments of public methods", MessageId = "2")]
		public bool Validate(ApplicationToken applicationToken, int optionFlags, Int16 country, bool matchAll, bool ignoreSuppressedOptions)
		{
			if(!ValidateMatchcodes(applicationToken))
			{
				return false;
			}

			return _licensePolicy.GetLicense(applicationToken).Validate(optionFlags, country, matchAll, ignoreSuppressedOptions);
		}

		/// <summary>
		/// Liefert die aktuell verfügbaren Optionen der Lizenz.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <returns>Optionen der Lizenz.</returns>
		[Pure]
		public int GetOptions(ApplicationToken applicationToken)
		{
			if(!ValidateMatchcodes(applicationToken))
			{
				// Returns the options of a fresh invalid licence, which are zero because the
				// failed constructor never sets them.
				return License.NewInvalidLicense(applicationToken, Resources.LicenseInvalidApplicationId).Options;
			}

			return _licensePolicy.GetLicense(applicationToken).Options;
		}
		#endregion

		/// <summary>
		/// Builds the two matchcode lists only for hosted installations: the codes that are
		/// restricted and the codes registered for this installation.
		/// </summary>
		private void InitMachcodes()
		{
			var enviromentSettings = Renlarex.OfficeLine.Shared.Settings.EnviromentSettings.Current;

			if (!enviromentSettings.IsHosted)
			{
				return;
			}

			var localRegistryAccess = ConfigurationService.ConfigurationAccess.RemoteRegistry;

			// The server key is the remote default key cut off before the first segment named
			// "Worker", for example "A\B\Worker\C" becomes "A\B".
			var remoteRegistryKeyPath = ConfigurationService.ConfigurationAccess.RemoteRegistryDefaultKey;
			const char remoteRegistryKeySeparator = '\\';
			var remoteRegistryPathSegments = remoteRegistryKeyPath.Split(remoteRegistryKeySeparator);
			var serverRegistryKeyPath = string.Empty;
			for (var i = 0; i < remoteRegistryPathSegments.Length; i++)
			{
				if (remoteRegistryPathSegments[i].Equals("Worker", StringComparison.InvariantCultureIgnoreCase))
				{
					break;
				}
				// A separator goes before every segment except the first, so no leading backslash
				// is produced.
				if (i > 0)
				{
					serverRegistryKeyPath += remoteRegistryKeySeparator.ToString(CultureInfo.InvariantCulture);
				}
				serverRegistryKeyPath += remoteRegistryPathSegments[i];
			}

			// The list of restricted codes comes from the server key, the registered codes below
			// come from the local remote registry.
			var remoteRegistryAccess = new RemoteRegistryAccess(
				serverRegistryKeyPath,
				ConfigurationService.CommonSettings.ServerName);

			_matchcodesToCheck = new List<ApplicationToken>();
			var matchcodesToCheck = remoteRegistryAccess.QueryValueString("License", "MatchcodesToCheck", string.Empty);
			if (!string.IsNullOrEmpty(matchcodesToCheck))
			{
				// Empty entries from doubled or trailing semicolons are dropped; names are
				// trimmed, and duplicates are skipped so each token is listed once.
				var matchcodeStrings = matchcodesToCheck.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
				if (matchcodeStrings.Length != 0)
				{
					foreach (var matchcodeString in matchcodeStrings)
					{
						if (_matchcodesToCheck.Contains(ApplicationToken.FromName(matchcodeString.Trim())))
						{
							continue;
						}
						_matchcodesToCheck.Add(ApplicationToken.FromName(matchcodeString.Trim()));
					}
				}
			}

			_matchcodes = new List<ApplicationToken>();
			// An empty or missing value leaves the list empty, so every restricted code is then
			// refused.
			var matchcodes = localRegistryAccess.QueryValueString("License", "Matchcodes", string.Empty);
			if (!string.IsNullOrEmpty(matchcodes))
			{
				var matchcodeStrings = matchcodes.Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries);
				if (matchcodeStrings.Length != 0)
				{
					foreach (var matchcodeString in matchcodeStrings)
					{
						if (_matchcodes.Contains(ApplicationToken.FromName(matchcodeString.Trim())))
						{
							continue;
						}
						_matchcodes.Add(ApplicationToken.FromName(matchcodeString.Trim()));
					}
				}
			}
		}

		/// <summary>
		/// Returns false only when the token is in the restricted list but not registered for this
		/// installation; any unrestricted token passes.
		/// </summary>
		protected bool ValidateMatchcodes(ApplicationToken applicationToken)
		{
			// Null lists mean a non-hosted installation, where no token is filtered.
			if (_matchcodes != null && _matchcodesToCheck != null && _matchcodesToCheck.Contains(applicationToken))
			{
				//Matchcode nicht enthalten?
				if (!_matchcodes.Contains(applicationToken))
				{
					Logger.LogInformation("Der Matchcode {0} wurde für diese Installation nicht hinterlegt!", applicationToken.Name);

					return false;
				}

				Logger.LogVerbose("Der Matchcode {0} war für diese Installation hinterlegt.", applicationToken.Name);
			}

			return true;
		}
	}
}

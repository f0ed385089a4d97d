using System.Diagnostics.CodeAnalysis;
using Renlarex.Core.Licensing;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.Licensing.OfficeLine
{
	/// <summary>
	/// Basisklasse der OfficeLine-Lizenzpolicies.
	/// </summary>
	public abstract class LicensePolicyBase : ILicensePolicy
	{
		#region private fields
		/// <summary>
		/// Licences are cached by application name and reused until the annotations change or Clear
		/// is called.
		/// </summary>
		private readonly LicenseCollection _licenseCache;
		private readonly ILicenseAdapter _licenseAdapter;
		private readonly int _version;
		private ApplicationTokenAnnotationsInfo _initialAnnotations;
		/// <summary>
		/// Guards the cache and the remembered annotations, which GetLicense reads and replaces
		/// together.
		/// </summary>
		private readonly object _lockObject = new object();
		#endregion

		#region constructors
		/// <summary>
		/// Konstruktor.
		/// </summary>
		/// <param name="licenseAdapter">Standard-LicenseAdapter</param>
		/// <param name="version">Version für die die Lizenzen geholt werden sollen.</param>
		[SuppressMessage("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods", MessageId = "0")]
		protected LicensePolicyBase(ILicenseAdapter licenseAdapter, int version)
		{
			if (licenseAdapter == null)
			{
				throw new System.ArgumentNullException("licenseAdapter");
			}

			_licenseCache = new LicenseCollection();
			_licenseAdapter = licenseAdapter;
			_version = version;
		}
		#endregion

		#region public methods
		/// <summary>
		/// Holt die LicenseCustomerInfo.
		/// </summary>
		/// <returns> Liefert die LicenseCustomerInfo. Ist die LicenseCustomerInfo nicht vorhanden wird eine default LicenseCustomerInfo ohne Daten geliefert.</returns>
		[SuppressMessage("Microsoft.Contracts", "Ensures-not-found-for-All-paths:GetLicenseCustomerInfo()", Justification = "wird vom Lizenzadapter geholt und kann null liefern")]
		public LicenseCustomerInfo GetLicenseCustomerInfo()
		{
			return _licenseAdapter.GetLicenseCustomerInfo();
		}

		/// <summary>
		/// Holt die ILicense.
		/// </summary>
		/// <param name="applicationToken">Anwednung für die die License geholt werden soll.</param>
		/// <returns>Liefert die ILicense. Ist keine ILincense vorhanden wird die default invalide ILicense geliefert.</returns>
		public ILicense GetLicense(ApplicationToken applicationToken)
		{
			if (applicationToken == null)
			{
				// A null token gets an invalid licence instead of an exception, and nothing is
				// cached for it.
				return License.NewInvalidLicense(null, Renlarex.OfficeLine.Shared.Properties.Resources.LicenseInvalidApplicationId);
			}

			lock (_lockObject)
			{
				//AnnotationsInfo nicht angegeben? Die zuletzt verwendete übernehmen!
				if (applicationToken.AnnotationsInfo == null)
				{
					// A token without annotations takes a copy of the last seen ones, so it shares
					// the cached licences built for them.
					applicationToken.AnnotationsInfo = (ApplicationTokenAnnotationsInfo)_initialAnnotations?.Clone();
				}
				//Prüfen ob sich die AnnotationsInfo geändert hat?
				else if (!applicationToken.AnnotationsInfo.Equals(_initialAnnotations))
				{
					//Cache löschen
					_licenseCache.Clear();

					//Neue AnnotationsInfo merken
					_initialAnnotations = (ApplicationTokenAnnotationsInfo)applicationToken.AnnotationsInfo?.Clone();
				}

				if (_licenseCache.Contains(applicationToken.Name))
				{
					return _licenseCache[applicationToken.Name];
				}
				
				// Built and cached while the lock is held, so two callers never create the licence
				// for the same name twice.
				var license = CreateLicense(applicationToken);
				_licenseCache.Add(license);

				return license;
			}
		}

		/// <summary>
		/// Prüft ob eine Lizenz vorhanden ist.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz geholt werden soll.</param>
		/// <returns>True wenn eine Lizenz vorhanden ist. False wenn keine Lizenz vorhanden ist.</returns>
		public bool IsLicenseAvailable(ApplicationToken applicationToken)
		{
			if(applicationToken == null)
			{
				return false;
			}
			
			// Any adapter failure counts as no licence available.
			try
			{
				return TryGetLicenseItem(applicationToken) != null;
			}
			catch
			{
				// ignored
			}

			return false;
		}		
		#endregion

		#region protected methods
		/// <summary>
		/// Löscht alle zwischengespeicherten Lizenzen.
		/// </summary>
		public void Clear()
		{
			// Runs without the lock, unlike GetLicense.
			_licenseCache?.Clear();
		}

		/// <summary>
		/// Erstellt die Lizenz.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die die Lizenz erstellt werden soll.</param>
		/// <returns>ILicense-Instanz.</returns>
		[SuppressMessage("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods", MessageId = "0")]
		protected abstract ILicense CreateLicense(ApplicationToken applicationToken);

		/// <summary>
		/// Sucht im ApplicationServer die LicenseItem. Verwendet dazu die SpezifischeProduktcode oder den ProductCode der ApplicationToken.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die das LicenseItem gesucht werden soll.</param>
		/// <returns>Das LicenseItem des ApplicationServers.</returns>
		protected internal LicenseItem TryGetLicenseItem(ApplicationToken applicationToken)
		{
			// Looks up the OL product line at the version given to the constructor.
			return TryGetLicenseItem(applicationToken, LicenseProductLine.OfficeLine, _version);
		}

		/// <summary>
		/// Sucht im ApplicationServer das LicenseItem. Verwendet dazu die SpezifischeProduktcode oder den ProductCode der ApplicationToken.
		/// </summary>
		/// <param name="applicationToken">Anwendung für die das LicenseItem gesucht werden soll.</param>
		/// <param name="productLine">Produktlinie für die die Lizenz gesucht werden soll.</param>
		/// <param name="version">Version für die die Lizenz gesucht werden soll.</param>
		/// <returns>Das LicenseItem des ApplicationServers.</returns>
		[SuppressMessage("Microsoft.Design", "CA1062:ValidateArgumentsOfPublicMethods", MessageId = "0")]
		protected internal LicenseItem TryGetLicenseItem(ApplicationToken applicationToken, LicenseProductLine productLine, int version)
		{
			if (applicationToken == null)
			{
				return null;
			}
			
			// The demo product code is tried first; the regular product code is used only when no
			// demo item is found.
			var licenseItem = _licenseAdapter.TryGetLicenseItem((int)productLine, applicationToken.ProductCodeDemo, version);
			licenseItem = licenseItem ?? _licenseAdapter.TryGetLicenseItem((int)productLine, applicationToken.ProductCode, version);

			return licenseItem;
		}

		/// <summary>
		/// Defaultversion.
		/// </summary>
		protected internal int Version
		{
			get
			{
				return _version;
			}
		}
		#endregion
	}
}

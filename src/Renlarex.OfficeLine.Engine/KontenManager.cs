using Renlarex.Licensing.OfficeLine;
using Renlarex.OfficeLine.Data.Devices;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Diese Klasse stellt Kontonummern zur Verfügung.
    /// </summary>
    public class KontenManager
    {
        private readonly ApplicationInfoService _applicationInfoService;
        private readonly PropertyManager _propertyManager;
        private readonly WaehrungsManager _waehrungsManager;
        private readonly PeriodenManager _periodenManager;
        private readonly BuchungskreisManager _buchungskreisManager;

        private readonly MainDevice _device;
        private readonly ILicense _currentLicense;
        private readonly short _mandantID;

        #region Constructors and Destructors

        /// <summary>
        /// Initialisiert eine neue Instanz der <see cref="KontenManager"/>-Klasse.
        /// </summary>
        /// <param name="device">Datenbank</param>
        /// <param name="mandantId">Mandant</param>
        /// <param name="propertyManager">Property-Manager</param>
        /// <param name="periodenManager">Perioden-Manager</param>
        /// <param name="waehrungsManager">Währungs-Manager</param>
        /// <param name="applicationInfoService"> </param>
        /// <param name="buchungskreisManager">Buchungskreis-Manager</param>
        /// <param name="currentLicense"> </param>
        public KontenManager(MainDevice device, short mandantId, PropertyManager propertyManager,
                             PeriodenManager periodenManager, WaehrungsManager waehrungsManager,
                             ApplicationInfoService applicationInfoService,
                             BuchungskreisManager buchungskreisManager, ILicense currentLicense)
        {
            _device = device;
            _mandantID = mandantId;
            _periodenManager = periodenManager;
            _propertyManager = propertyManager;
            _waehrungsManager = waehrungsManager;
            _applicationInfoService = applicationInfoService;
            _buchungskreisManager = buchungskreisManager;
            _currentLicense = currentLicense;
        }

        #endregion

        /// <summary>
        /// Erzeugt ein neues <see cref="Konto"/>-Objekt.
        /// </summary>
        /// <param name="kontoNummer">Kontonummer</param>
        /// <param name="kontoTyp">Kontotyp</param>
        /// <param name="wkz">ISO-Währung.</param>
        /// <returns>Konto-Objekt</returns>
        public Konto GetKonto(string kontoNummer, short kontoTyp, string wkz)
        {
            return new Konto(_device, _mandantID, _applicationInfoService, _waehrungsManager, _propertyManager, _periodenManager, _buchungskreisManager, kontoNummer, kontoTyp, wkz, _currentLicense);
        }

        /// <summary>
        /// Erzeugt ein neues <see cref="Konto"/>-Objekt.
        /// </summary>
        /// <returns>Konto-Objekt</returns>
        public Konto GetKonto()
        {
            return GetKonto(string.Empty);
        }

        /// <summary>
        /// Erzeugt ein neues <see cref="Konto"/>-Objekt.
        /// </summary>
        /// <param name="kontoTyp">Kontotyp</param>
        /// <returns>Konto-Objekt</returns>
        public Konto GetKonto(short kontoTyp)
        {
            return GetKonto(string.Empty, kontoTyp);
        }

        /// <summary>
        /// Erzeugt ein neues <see cref="Konto"/>-Objekt.
        /// </summary>
        /// <param name="kontoNummer">Kontonummer</param>
        /// <returns>Konto-Objekt</returns>
        public Konto GetKonto(string kontoNummer)
        {
            // Sachkonto is the default account type.
            return GetKonto(kontoNummer, (short)KontoTypEnum.Sachkonto);
        }

        /// <summary>
        /// Erzeugt ein neues <see cref="Konto"/>-Objekt.
        /// </summary>
        /// <param name="kontoNummer">Kontonummer</param>
        /// <param name="kontoTyp">Kontotyp</param>
        /// <returns>Konto-Objekt</returns>
        public Konto GetKonto(string kontoNummer, short kontoTyp)
        {
            // An empty wkz means no currency is given.
            return GetKonto(kontoNummer, kontoTyp, string.Empty);
        }
    }
}

/*
 * Holds the context values for one mandant and user (device, mandant number, license, multi-user
 * context, client callback) and builds each engine manager on first access, caching it for the
 * lifetime of the factory. Managers that need other managers get them through the factory's own
 * properties, so reading one property can create a chain of others, dependencies first. Managers
 * that take part in status handling are recorded in a list as they are created. Reset and Load
 * pass through to that list, so they reach only managers that some caller has already read.
 * Nothing is built in the constructor, so which managers exist depends on which properties were
 * read.
 */
using System.Collections.Generic;
using Renlarex.Licensing.OfficeLine;
using Renlarex.MultiUser.OfficeLine;
using Renlarex.OfficeLine.Data.Devices;
using Renlarex.OfficeLine.Shared;

namespace Renlarex.OfficeLine.Engine
{
    public class ObjectFactory : IStatusBoundObject
    {
        /// <summary>
        /// Status-bound managers in creation order. A manager's dependencies are created while its
        /// constructor arguments are evaluated, before it is added, so they sit ahead of it and
        /// Reset and Load reach them first.
        /// </summary>
        private readonly List<IStatusBoundObject> _statusBoundObjectList = new List<IStatusBoundObject>();
        private readonly MainDevice _mainDevice;
        private readonly short _mandantID;
        private readonly Benutzer _benutzer;
        private readonly ApplicationStateInfo _applicationStateInfo;
        private readonly ILicense _currentLicense;
        private readonly IMultiUserContext _multiUserContext;
        private readonly IClientCallback _clientCallback;
        /// <summary>
        /// Lazily filled caches. Each stays null until its property is first read and is not
        /// replaced afterwards.
        /// </summary>
        private ApplicationInfoService _applicationInfoService;
        private PropertyManager _propertyManager;
        private PeriodenManager _periodenManager;
        private WaehrungsManager _waehrungsManager;
        private KontenManager _kontenManager;
        private UmsatzsteuerManager _umsatzsteuerManager;
        private BuchungskreisManager _buchungskreisManager;
        private FestkontenManager _festkontenManager;
        private UserDefinedFieldManager _userDefinedFieldManager;
        private AdressManager _adressManager;
        private UserIdManager _userIdManager;
        private WawiMethods _wawiMethods;

        public ObjectFactory(MainDevice mainDevice, short mandantId, Benutzer benutzer,
            ApplicationStateInfo applicationStateInfo, ILicense currentLicense,
            IMultiUserContext multiUserContext, IClientCallback clientCallback)
        {
            // Only stores the context. No manager is created here, so the status list starts
            // empty.
            _mainDevice = mainDevice;
            _mandantID = mandantId;
            _benutzer = benutzer;
            _applicationStateInfo = applicationStateInfo;
            _currentLicense = currentLicense;
            _multiUserContext = multiUserContext;

            _clientCallback = clientCallback;
        }

        #region IStatusBoundObject Member

        public void Reset(StatusBinding statusBinding)
        {
            // Forwards the binding only to registered managers created so far; managers never read
            // are not created here. The list must not grow during this loop, because a foreach
            // over List<T> throws if an item is added meanwhile.
            foreach (var statusBoundObject in _statusBoundObjectList)
            {
                statusBoundObject.Reset(statusBinding);
            }
        }

        public void Load()
        {
            // Loads registered managers in creation order, so registered dependencies load before
            // the managers built on them.
            foreach (var statusBoundObject in _statusBoundObjectList)
            {
                statusBoundObject.Load();
            }
        }

        #endregion

        public ApplicationInfoService ApplicationInfoService
        {
            get
            {
                // Created without being registered, so Reset and Load do not reach it.
                if (_applicationInfoService == null)
                {
                    _applicationInfoService = new ApplicationInfoService(_mainDevice);
                }
                return _applicationInfoService;
            }
        }

        public PropertyManager PropertyManager
        {
            get
            {
                if (_propertyManager == null)
                {
                    _propertyManager = new PropertyManager(_mainDevice, _mandantID, _benutzer, _multiUserContext);
                    // Registered right after creation. Every later manager that takes
                    // PropertyManager receives this same instance.
                    _statusBoundObjectList.Add(_propertyManager);
                }
                return _propertyManager;
            }
        }

        public PeriodenManager PeriodenManager
        {
            get
            {
                if (_periodenManager == null)
                {
                    // Reading PropertyManager here creates and registers it first if needed,
                    // keeping it ahead of this manager in the list.
                    _periodenManager = new PeriodenManager(_mainDevice, _mandantID, PropertyManager, _multiUserContext);
                    _statusBoundObjectList.Add(_periodenManager);
                }
                return _periodenManager;
            }
        }

        public WaehrungsManager WaehrungsManager
        {
            get
            {
                if (_waehrungsManager == null)
                {
                    // The only manager given the client callback. PropertyManager and
                    // PeriodenManager are created first if missing.
                    _waehrungsManager = new WaehrungsManager(_mainDevice, _mandantID, PropertyManager, 
                        PeriodenManager, _multiUserContext, _clientCallback);
                    _statusBoundObjectList.Add(_waehrungsManager);
                }
                return _waehrungsManager;
            }
        }

        public KontenManager KontenManager
        {
            get
            {
                if (_kontenManager == null)
                {
                    // Reads five other factory properties, which may create PropertyManager,
                    // PeriodenManager, WaehrungsManager, ApplicationInfoService and
                    // BuchungskreisManager before this one. It alone receives the license, and it
                    // is not added to the status list.
                    _kontenManager = new KontenManager(_mainDevice, _mandantID, PropertyManager,
                        PeriodenManager, WaehrungsManager, ApplicationInfoService,
                                BuchungskreisManager, _currentLicense);
                }
                return _kontenManager;
            }
        }

        public UmsatzsteuerManager UmsatzsteuerManager
        {
            get
            {
                if (_umsatzsteuerManager == null)
                {
                    // Takes no PropertyManager directly, but reading WaehrungsManager pulls it in
                    // if it does not exist yet.
                    _umsatzsteuerManager = new UmsatzsteuerManager(_mainDevice, _mandantID, PeriodenManager, WaehrungsManager,
                        _multiUserContext);
                    _statusBoundObjectList.Add(_umsatzsteuerManager);
                }
                return _umsatzsteuerManager;
            }
        }

        public BuchungskreisManager BuchungskreisManager
        {
            get
            {
                if (_buchungskreisManager == null)
                {
                    // Built from the device and multi-user context only. It may already exist if
                    // KontenManager was read first.
                    _buchungskreisManager = new BuchungskreisManager(_mainDevice, _multiUserContext);
                    _statusBoundObjectList.Add(_buchungskreisManager);
                }
                return _buchungskreisManager;
            }
        }

        public FestkontenManager FestkontenManager
        {
            get
            {
                if (_festkontenManager == null)
                {
                    // Reading KontenManager here can create most of the other managers, so this
                    // one is registered after all of them.
                    _festkontenManager = new FestkontenManager(_mainDevice, _mandantID, KontenManager, PeriodenManager, 
                        _multiUserContext);
                    _statusBoundObjectList.Add(_festkontenManager);
                }
                return _festkontenManager;
            }
        }

        public UserDefinedFieldManager UserDefinedFieldManager
        {
            get
            {
                if (_userDefinedFieldManager == null)
                {
                    _userDefinedFieldManager = new UserDefinedFieldManager(_mainDevice);
                    _statusBoundObjectList.Add(_userDefinedFieldManager);
                }
                return _userDefinedFieldManager;
            }
        }

        public AdressManager AdressManager
        {
            get
            {
                if (_adressManager == null)
                {
                    // The only consumer of the application state info. It is not registered for
                    // Reset or Load.
                    _adressManager = new AdressManager(_mainDevice, _mandantID, PropertyManager,
                                                       _applicationStateInfo);
                }
                return _adressManager;
            }
        }

        public UserIdManager UserIdManager
        {
            get
            {
                // Created on demand but never registered, so Reset and Load leave it alone.
                if (_userIdManager == null)
                {
                    _userIdManager = new UserIdManager(_mainDevice);
                }
                return _userIdManager;
            }
        }

        public WawiMethods WawiMethods
        {
            get
            {
                // Pulls in PropertyManager if needed. It is not registered itself.
                if (_wawiMethods == null)
                {
                    _wawiMethods = new WawiMethods(_mainDevice, _mandantID, PropertyManager);
                }
                return _wawiMethods;
            }
        }
    }
}

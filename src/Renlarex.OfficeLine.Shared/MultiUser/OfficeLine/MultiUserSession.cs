using System;
using Renlarex.Core.Diagnostics;
using Renlarex.Core.MultiUser;
using Renlarex.Licensing.OfficeLine;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.MultiUser.OfficeLine
{
	/// <summary>
	/// Helferklasse, um mehrere MultiUserContext als Einheit zu öffnen und zu schließen.
	/// </summary>
	public class MultiUserSession : IDisposable
	{
		private readonly ILicense _license;
		private readonly string _serverName;
		private string _userName;
		private readonly string _applicationVersion;
		private bool _disposed;

		private MultiUserContext _mainContext;
		private MultiUserContext _mainMandantIndependentContext;
		private MultiUserContext _globalContext;

		/// <summary>
		/// Holds only contexts whose open succeeded, and Dispose releases only these. A context
		/// whose TryOpen failed is not disposed by this session.
		/// </summary>
		private readonly MultiUserContextCollection _contextCollection = new MultiUserContextCollection();

		/// <summary>
		/// Initiiert eine neue Instanz der MultiUserSession-Klasse, die die MultiUserContext-Einheiten mit den gegebenen Parametern verwaltet.
		/// </summary>
		public MultiUserSession(ILicense license, string userName, string applicationVersion)
		{
			var nullProofLicense = license;
			if (nullProofLicense == null)
				throw new ArgumentNullException("license");

			_license = license;
			// Read once here, so later changes to the setting do not affect contexts this session
			// opens.
			_serverName = ConfigurationService.CommonSettings.ServerName;
			_userName = userName;
			_applicationVersion = applicationVersion;
		}

		/// <summary>
		/// Validiert ihnen die Serververbindung, die sich unter ConfigurationService.CommonSettings.ServerName befindet.
		/// </summary>
		public static void ValidateServerConnection()
		{
			ValidateServerConnection("");
		}

		/// <summary>
		/// Validiert ihnen die Serververbindung, die sich unter ConfigurationService.CommonSettings.ServerName befindet.
		/// </summary>
		/// <param name="minimumVersion"></param>
		public static void ValidateServerConnection(string minimumVersion)
		{
			var serverName = ConfigurationService.CommonSettings.ServerName;
			MultiUserServiceConnection.ValidateServer(serverName, minimumVersion);
		}

		/// <summary>
		/// Ändert den BDE-Server-Benutzer
		/// </summary>
		/// <param name="userId">die gewünschte Benutzer-ID</param>
		public void ChangeUserContext(string userId)
		{
		    // Stored so that contexts opened later are created for the new user, while contexts
		    // already open are switched in place.
		    _userName = userId;

		    if (_mainContext != null)
		    {
		        _mainContext.ChangeUserContext(userId);
		    }

		    if (_mainMandantIndependentContext != null)
		    {
		        _mainMandantIndependentContext.ChangeUserContext(userId);
		    }
		    
		    if (_globalContext != null)
		    {
    		    _globalContext.ChangeUserContext(userId);
    		}
		}

		/// <summary>
		/// ruft den aktuellen Mandantabhängigen Kontext ab.
		/// </summary>
		public IMultiUserContext MainContext
		{
			get { return _mainContext; }
		}

		/// <summary>
		/// Öffnet den Mandantabhängigen Kontext.
		/// </summary>
		public void OpenMainContext(string databaseName, short mandantId)
		{
			// The field is assigned before Open. If Open throws, MainContext returns the unopened
			// context, which is not in the collection.
			_mainContext = CreateMainContextInstance(databaseName, mandantId);
			_mainContext.Open();
			// Opening again replaces the field, but the earlier context stays in the collection
			// and is still disposed with the session.
			_contextCollection.Add(_mainContext);
		}

        /// <summary>
        /// Öffnet den Mandantabhängigen Kontext ohne Exception.
        /// </summary>
        /// <returns>True wenn der Kontext geöffnet wurde, ansonsten false.</returns>
        public bool TryOpenMainContext(string databaseName, short mandantId)
        {
            // On failure MainContext still returns the unconnected instance, and the result is its
            // IsConnected state.
            _mainContext = CreateMainContextInstance(databaseName, mandantId);
            if (_mainContext.TryOpen())
            {
                _contextCollection.Add(_mainContext);
            }

            return _mainContext.IsConnected;
        }

        private MultiUserContext CreateMainContextInstance(string databaseName, short mandantId)
		{
			return new MultiUserContext(
                new MultiUserContextConfiguration(
                    "Main", 
                    _license, 
                    _userName, 
                    _serverName, 
                    databaseName, 
                    mandantId, 
                    _applicationVersion
                    ));
		}

		/// <summary>
		/// ruft den aktuellen Mandantunabhängigen Kontext ab.
		/// </summary>
		public IMultiUserContext MainMandantIndependentContext
		{
			get { return _mainMandantIndependentContext; }
		}

		/// <summary>
		/// Öffnet den Mandantunabhängigen Kontext.
		/// </summary>
		public void OpenMainMandantIndependentContext(string databaseName)
		{
			_mainMandantIndependentContext = CreateMainMandantIndependentContextInstance(databaseName);
			_mainMandantIndependentContext.Open();
			_contextCollection.Add(_mainMandantIndependentContext);
		}

        /// <summary>
        /// Öffnet den Mandantunabhängigen Kontext ohne Exception.
        /// </summary>
        /// <returns>True wenn der Kontext geöffnet wurde, ansonsten false.</returns>
        public bool TryMainMandantIndependentContext(string databaseName)
        {
            _mainMandantIndependentContext = CreateMainMandantIndependentContextInstance(databaseName);
            if (_mainMandantIndependentContext.TryOpen())
            {
                _contextCollection.Add(_mainMandantIndependentContext);
            }

            return _mainMandantIndependentContext.IsConnected;
        }

        private MultiUserContext CreateMainMandantIndependentContextInstance(string databaseName)
		{
			// The mandant-independent context always uses client id 32767, whatever mandant the
			// main context uses.
			return new MultiUserContext(new MultiUserContextConfiguration(
                "MainMandantIndependent",
                _license,
                _userName,
                _serverName,
                databaseName,
                32767,
                _applicationVersion)
            );
		}

		/// <summary>
		/// ruft den aktuellen Global-Kontext ab.
		/// </summary>
		public IMultiUserContext GlobalContext
		{
			get { return _globalContext; }
		}

		/// <summary>
		/// Öffnet den Global-Kontext.
		/// </summary>
		public void OpenGlobalContext(string databaseName)
		{
			_globalContext = CreateGlobalContextInstance(databaseName);
			_globalContext.Open();
			_contextCollection.Add(_globalContext);
		}

        /// <summary>
        /// Öffnet den Global-Kontext.
        /// </summary>
        /// <returns>True wenn der Kontext geöffnet wurde, ansonsten false.</returns>
        public bool TryOpenGlobalContext(string databaseName)
        {
            _globalContext = CreateGlobalContextInstance(databaseName);
            if (_globalContext.TryOpen())
            {
                _contextCollection.Add(_globalContext);
            }

            return _globalContext.IsConnected;
        }

        private MultiUserContext CreateGlobalContextInstance(string databaseName)
		{
			// The global context always uses client id 0.
			return new MultiUserContext(new MultiUserContextConfiguration(
                "Global",
                _license,
                _userName,
                _serverName,
                databaseName,
                0,
                _applicationVersion));
		}

		/// <summary>
		/// Gibt alle Ressourcen frei.
		/// </summary>
		public void Dispose()
		{
			Dispose(true);
			System.GC.SuppressFinalize(this);
		}

		~MultiUserSession()
		{
			Dispose(false);
		}

		protected virtual void Dispose(bool disposing)
		{
            // A second call does nothing, so Dispose and the finalizer cannot release the contexts
            // twice.
            if (_disposed)
                return;
            
            if (_contextCollection != null)
            {
                foreach (IMultiUserContext context in _contextCollection)
                {
                    context.Dispose();
                }

                _contextCollection.Clear();
            }

            // Cleared so the context properties return null after disposal.
            _mainContext = null;
            _mainMandantIndependentContext = null;
            _globalContext = null;

            _disposed = true;
        }
	}
}

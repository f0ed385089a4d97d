using System;
using System.Collections.Generic;
using Renlarex.Core.MultiUser;
using Renlarex.Core.Tools;
using Renlarex.Licensing.OfficeLine;
using Renlarex.MultiUser.OfficeLine;
using Renlarex.OfficeLine.Data;
using Renlarex.OfficeLine.Data.Configuration;
using Renlarex.OfficeLine.Engine.Properties;
using Renlarex.OfficeLine.Shared;
using Renlarex.Settings.OfficeLine;

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Klasse für die Applikationsengine
    /// </summary>
    public static class ApplicationEngine
    {
        #region private

        /// <summary>
        /// _lock guards only the re-creation in CurrentInstance. The first instance is created
        /// eagerly with the type, so it exists before any caller arrives.
        /// </summary>
        private static readonly object _lock = new object();
        private static ApplicationEngineInstance _instance = new ApplicationEngineInstance();

        #endregion

        #region public

        /// <summary>
        /// Erstellt eine neue Session
        /// </summary>
        /// <param name="dataSourceSettingsMain">Datenquellentyp - sollte der Typ \'GenericSqlLib\' verwendet werden. </param>
        /// <param name="applicationToken">Anwendungsschlüssel</param>
        /// <param name="clientCallback">Callbackinterface für die Kommunikation im Client-Server Betrieb.</param>
        /// <param name="credential">Anmeldeinformationen</param>
        /// <returns>Eine neue Session</returns>
        /// <exception cref="ArgumentNullException"></exception>
        public static Session CreateSession(DataSourceSettings dataSourceSettingsMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential)
        {
            // All CreateSession overloads forward to the session manager of the current instance.
            // The overloads without a SessionBehavior argument always ask for a Client session.
            return CurrentInstance.SessionManager.CreateSession(dataSourceSettingsMain, applicationToken, clientCallback, credential, SessionBehavior.Client);
        }

        /// <summary>
        /// Erstellt eine neue Session
        /// </summary>
        /// <param name="dataSourceNameMain">Der Name einer entsprechend Datenquelle die in aktuellen Anwendungskontext bekannt ist. </param>
        /// <param name="applicationToken">Anwendungsschlüssel. Kann auch null verwendet werden und später im Lizensierungsmanager gesetzt werden </param>
        /// <param name="clientCallback">Callbackinterface für die Kommunikation im Client-Server Betrieb.</param>
        /// <param name="credential">Anmeldeinformationen</param>
        /// <returns>Eine neue Session</returns>
        /// <exception cref="ArgumentNullException"></exception>
        public static Session CreateSession(string dataSourceNameMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential)
        {
            // Going through CurrentInstance means that creating a session after Dispose builds a
            // new engine instance first.
            return CurrentInstance.SessionManager.CreateSession(dataSourceNameMain, applicationToken, clientCallback, credential, SessionBehavior.Client);
        }

        /// <summary>
        /// Erstellt eine neue Session
        /// </summary>
        /// <param name="dataSourceNameMain">Der Name einer entsprechend Datenquelle die in aktuellen Anwendungskontext bekannt ist. </param>
        /// <param name="applicationToken">Anwendungsschlüssel. Kann auch null verwendet werden und später im Lizensierungsmanager gesetzt werden </param>
        /// <param name="clientCallback">Callbackinterface für die Kommunikation im Client-Server Betrieb.</param>
        /// <param name="credential">Anmeldeinformationen</param>
        /// <param name="linkedTablesList">Komma getrennte Liste von Haupttabellen, die mit verwendet werden sollen (Haupttabelle + Verknüpfungstabelle), bzw. null.</param>
        /// <param name="serviceKey">Service Key</param>
        /// <returns>Eine neue Session</returns>
        /// <exception cref="ArgumentNullException">An argument was null</exception>
        public static Session CreateSession(string dataSourceNameMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential, string linkedTablesList, string serviceKey)
        {
            // linkedTablesList and serviceKey are passed through unchanged, and the behavior is
            // fixed to Client here as well.
            return CurrentInstance.SessionManager.CreateSession(dataSourceNameMain, applicationToken, clientCallback, credential, SessionBehavior.Client, linkedTablesList, serviceKey);
        }

        /// <summary>
        /// Erstellt eine neue Session
        /// </summary>
        /// <param name="dataSourceSettingsMain">Datenquellentyp - sollte der Typ \'GenericSqlLib\' verwendet werden. </param>
        /// <param name="applicationToken">Anwendungsschlüssel</param>
        /// <param name="clientCallback">Callbackinterface für die Kommunikation im Client-Server Betrieb.</param>
        /// <param name="credential">Anmeldeinformationen</param>
        /// <param name="sessionBehavior">Verhalten der Session</param>
        /// <returns>Eine neue Session</returns>
        /// <exception cref="ArgumentNullException"></exception>
        public static Session CreateSession(DataSourceSettings dataSourceSettingsMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential, SessionBehavior sessionBehavior)
        {
            return CurrentInstance.SessionManager.CreateSession(dataSourceSettingsMain, applicationToken, clientCallback, credential, sessionBehavior);
        }

        /// <summary>
        /// Erstellt eine neue Session
        /// </summary>
        /// <param name="dataSourceNameMain">Der Name einer entsprechend Datenquelle die in aktuellen Anwendungskontext bekannt ist. </param>
        /// <param name="applicationToken">Anwendungsschlüssel. Kann auch null verwendet werden und später im Lizensierungsmanager gesetzt werden </param>
        /// <param name="clientCallback">Callbackinterface für die Kommunikation im Client-Server Betrieb.</param>
        /// <param name="credential">Anmeldeinformationen</param>
        /// <param name="sessionBehavior">Verhalten der Session</param>
        /// <returns>Eine neue Session</returns>
        /// <exception cref="ArgumentNullException"></exception>
        public static Session CreateSession(string dataSourceNameMain, ApplicationToken applicationToken, IClientCallback clientCallback, NamePasswordCredential credential, SessionBehavior sessionBehavior)
        {
            return CurrentInstance.SessionManager.CreateSession(dataSourceNameMain, applicationToken, clientCallback, credential, sessionBehavior);
        }

        /// <summary>
        /// Gibt eine List mit allen offenen Sessions zurück
        /// </summary>
        public static IEnumerable<Session> CurrentSessions
        {
            // This reads the current instance, so after Dispose it lists the sessions of a newly
            // created instance rather than the disposed one.
            get { return CurrentInstance.SessionManager.Sessions; }
        }

        /// <summary>
        /// Gibt die Instanz einer Session zurück
        /// </summary>
        /// <param name="id">ID der gewünschten Session. Dieser ID kann nur über die Auflistung der offenen Sessions erhalten werden.</param>
        /// <returns>Die gewünschte Session oder null falls ein ungültiger Parameter übergeben wurde</returns>
        public static Session GetSession(Guid id)
        {
            // Only the id is forwarded; the session manager decides how an unknown id is handled.
            return CurrentInstance.SessionManager.GetSession(id);
        }

        /// <summary>
        /// Gibt die Instanz einer Session zurück falls die angegebene Session vorhanden ist
        /// </summary>
        /// <param name="id">ID der gewünschten Session. Dieser ID kann nur über die Auflistung der offenen Sessions erhalten werden.</param>
        /// <returns>Die gewünschte Session oder null falls ein ungültiger Parameter übergeben wurde</returns>
        public static Session TryGetSession(Guid id)
        {
            // Same forwarding as GetSession, but to the manager's TryGetSession.
            return CurrentInstance.SessionManager.TryGetSession(id);
        }

        /// <summary>
        /// Entfernt eine bestehende Session aus der Liste der Aktuellen
        /// </summary>
        /// <param name="session">Session welische entfernt werden wird</param>
        public static void RemoveSession(Session session)
        {
            // Removal acts on the current instance's session manager. After Dispose, that is a new
            // instance and not the one that created the session.
            CurrentInstance.SessionManager.RemoveSession(session);
        }

        /// <summary>
        /// The state info belongs to the instance. Dispose clears it, and the next access returns
        /// the object of a new instance.
        /// </summary>
        public static ApplicationStateInfo ApplicationStateInfo
        {
            get { return CurrentInstance.ApplicationStateInfo; }
        }

        /// <summary>
        /// Prüft ob die aktuelle Installation des OfficeLines funktionsfähig ist. Es wird sowhol die aktuelle Konfiguration, als auch die Lizensierung
        /// auf Gültigkeit geprüft.
        /// </summary>
        /// <param name="applicationToken"> Applikationschlüssel. Sollte die Lizenzierung für diesen Schlüssel fehlschlagen so wird eine Ausnahme geworfen.
        /// actionToken kann auch null übergeben werden falls das Steuerungsmenü aufgerufen wird - in diesem Fall wird keine weitere Lizenzierung vorgenommen.
        /// </param>
        /// <exception cref="InvalidOperationException">Konfiguration ist ungültig</exception>
        /// <exception cref="DataBaseServerConnectionException">Verbindung zum Server ist ungültig</exception>
        /// <exception cref="SettingsInvalidException">Konfiguration ist ungültig</exception>
        /// <exception cref="InvalidLicenseException">Lizenzwerte sind ungültig</exception>
        public static void ValidateEnvironment(ApplicationToken applicationToken)
        {
            // The order matters: configuration is checked first, then the server connection, and
            // only then the licence. The exception thrown therefore names the first stage that
            // failed.
            ConfigurationService.ValidateSettings();

            MultiUserSession.ValidateServerConnection();

            // A null token, as used by the control menu, stops after the configuration and
            // connection checks, and no licence is validated.
            if (applicationToken == null)
                return;

            LicenseService.ValidateLicense(applicationToken);
        }

        /// <summary>
        /// This disposes the current instance and drops it. The next call that uses CurrentInstance
        /// builds a new instance, so the engine can start again.
        /// </summary>
        public static void Dispose()
        {
            // The null check makes repeated Dispose calls a no-op.
            if (_instance != null)
            {
                _instance.Dispose();
                _instance = null;
            }
        }

        #endregion

        #region private

        private static ApplicationEngineInstance CurrentInstance
        {
            get
            {
                // This is double-checked locking. The outer test skips the lock on the common
                // path, and the inner test stops two threads that both saw null from creating two
                // instances.
                if (_instance == null)
                {
                    lock (_lock)
                    {
                        if (_instance == null)
                        {
                            _instance = new ApplicationEngineInstance();
                        }
                    }
                }

                return _instance;
            }
        }

        #endregion


        public static string ApplicationTitle
        {
            get
            {
                // The title comes from the resources alone; it neither reads nor creates an engine
                // instance.
                return Resources.ProductLine;
            }
        }

    }
}

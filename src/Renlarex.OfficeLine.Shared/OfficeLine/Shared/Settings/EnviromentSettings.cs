namespace Renlarex.OfficeLine.Shared.Settings
{
    /// <summary>
    /// Klasse für Zugriff auf verschiedene Systemeinstellungen.
    /// </summary>
    public class EnviromentSettings
    {
        /// <summary>
        /// Privater Ctor
        /// </summary>
        private EnviromentSettings()
        {
           
        }

        /// <summary>
        /// Methode prüft ob die Anwendung gehosted läuft
        /// </summary>
        public bool IsHosted
        {
            get { return Core.Tools.RuntimeEnvironmentInfo.Current.IsHosted; }
        }

        /// <summary>
        /// Methode prüft ob die Anwendung als Worker gehosted läuft
        /// </summary>
        public bool IsWorkerInstance
        {
            get
            {
                return !string.IsNullOrWhiteSpace(WorkerId);
            }
        }

        /// <summary>
        /// Id des gestarteten Workers
        /// </summary>
        public string WorkerId { get; set; }


        /// <summary>
        /// Zugriff auf die Settings
        /// </summary>
        public static EnviromentSettings Current = new EnviromentSettings();
    }
}

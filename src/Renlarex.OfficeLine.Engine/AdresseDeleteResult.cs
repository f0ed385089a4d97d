namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Both Failed and RecordFailed mean nothing was deleted.
    /// </summary>
    public enum AdresseDeleteResult
    {
        /// <summary>
        /// Löschung fehlgeschlagen
        /// </summary>
        Failed = 0,
        /// <summary>
        /// Verknüpfung zu Adresse entfernt
        /// </summary>
        Link = 1,
        /// <summary>
        /// Adresse aus dem Mandanten entfernt
        /// </summary>
        Record = 2,
        /// <summary>
        /// Löschung aufgrund von Fehler abgebrochen
        /// </summary>
        RecordFailed = 3
        }
}

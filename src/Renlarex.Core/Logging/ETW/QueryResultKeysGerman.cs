/*
 * German label strings used as keys for the session, session-info and provider fields of a query
 * result, grouped in three regions. Because they are const, each value is copied into calling
 * assemblies at compile time, so changing a label requires those callers to be rebuilt.
 */
namespace Renlarex.Core.Logging.ETW
{
    public static class QueryResultKeysGerman
    {
        #region Session

        public const string SessionName = "Name";
        public const string State = "Status";
        public const string OutputDir = "Stammpfad";
        public const string Segment = "Segment";
        public const string Schedule = "Zeitpläne";
        public const string MaxSizeSegment = "Max. Größe des Segments";
        #endregion

        #region SessionInfo
        /// <summary>
        /// The _1 and _2 suffixes keep the session-info and provider name keys apart from the plain
        /// Name key used for the session.
        /// </summary>
        public const string SessionName2 = "Name_1";
        public const string SessionType = "Typ";
        public const string OutputPath = "Ausgabespeicherort";
        public const string Append = "Anhängen";
        public const string Circular = "Zirkulär";
        public const string Overwrite = "Überschreiben";
        public const string BufferSize = "Puffergröße";
        public const string BuffersLost = "Verloren gegangene Puffer";
        public const string BuffersWritten = "Geschriebene Puffer";
        public const string ClearBufferTimer = "Leerungszeitgeber für Puffer";
        public const string TimerType = "Uhrtyp";
        public const string Mode = "Dateimodus";
        #endregion

        #region Provider
        public const string ProviderName = "Name_2";
        public const string ProviderGUID = "Anbieter GUID";
        /// <summary>
        /// Level, KeywordsAll, KeywordsAny and Properties are English text, unlike the other keys.
        /// </summary>
        public const string Level = "Level";
        public const string KeywordsAll = "KeywordsAll";
        public const string KeywordsAny = "KeywordsAny";
        public const string Properties = "Properties";
        public const string FilterType = "Filtertyp";
        #endregion
    }
}

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Fehlernummern des Objektmodells.
    /// </summary>
    public sealed class ObjectModelConstants
    {
        /// <summary>
        /// Umsatzsteuerschlüssel nicht gefunden.
        /// </summary>
        public const int UmsatzSteuerNotFoundError = 1109;
        
        /// <summary>
        /// Umsatzsteuerschlüssel Verkettung fehlerhaft.
        /// </summary>
        public const int UmsatzsteuerVerkettungError = 1116;

        /// <summary>
        /// Der angegebene Suchbegriff für die Adresse konnte nicht gefunden werden.
        /// </summary>
        public const int AdresseMissingMatchcodeError = 1121;

        /// <summary>
        /// Die Adresse konnte nicht eindeutig identifiziert werden.
        /// </summary>
        public const int AdresseUndefinedError = 1122;

        /// <summary>
        /// Festkonto nicht gefunden.
        /// </summary>
        public const int FestkontoNotFoundError = 1106;
        /// <summary>
        /// Erlöse Festkonto nicht gefunden.
        /// </summary>
        public const int FestkontoErloeseNotFoundError = 1107;
        /// <summary>
        /// Einkaufs Festkonto nicht gefunden.
        /// </summary>
        public const int FestkontoEinkaufNotFoundError = 1108;
        /// <summary>
        /// Warenbestands Festkonto nicht gefunden.
        /// </summary>
        public const int FestkontoWarenbestandNotFoundError = 1117;
        /// <summary>
        /// Wareneinsatz Festkonto nicht gefunden.
        /// </summary>
        public const int FestkontoWareneinsatzNotFoundError = 1118;
        /// <summary>
        /// AnBu Festkonto nicht gefunden.
        /// </summary>
        public const int FestkontoNotFoundAnBuError = 1111;

        /// <summary>
        /// The private constructor means the class only holds error numbers and is never
        /// instantiated. The numbers are grouped by topic, not by value, so check the whole list
        /// before adding one to keep each unique.
        /// </summary>
        private ObjectModelConstants()
        {
        }
    }
}

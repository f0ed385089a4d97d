using System;

namespace Renlarex.OfficeLine.Engine
{
    #region StatusBinding;

    /// <summary>
    /// Charakterisiert die Bindung eines Objekts an den Status der aktuellen OfficeLine-Sitzung
    /// </summary>
    [Flags()]
    public enum StatusBinding
    {
        /// <summary>
        /// Keine Bindung an den Status
        /// </summary>
        None = 0,
        /// <summary>
        /// Bindung an die aktuellen Datenstände
        /// </summary>
        Data = 1,
        /// <summary>
        /// Bindung an die Anmeldung und Firmenauswahl des aktuellen Benutzers
        /// </summary>
        User = 2,
        /// <summary>
        /// Bindung an die Liste der angemeldeten Benutzer
        /// </summary>
        MultiUser = 4,
        /// <summary>
        /// Gesamtbindung (Data, User und MultiUser)
        /// </summary>
        All = Data | User | MultiUser
    }
    #endregion
}

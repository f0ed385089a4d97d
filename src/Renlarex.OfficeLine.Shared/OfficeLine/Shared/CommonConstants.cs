namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Names, versions and fixed values shared by every part of the application. The settings
    /// paths, the config file and the licence lookups are built from these values.
    /// </summary>
    public static class CommonConstants
    {
        /// <summary>
        /// Application part of the settings paths (Contoso\&lt;name&gt;\&lt;version&gt;) and the name
        /// of the config file and its root element.
        /// </summary>
        public const string InternalApplicationName = "OfficeLine";

        /// <summary>
        /// Major.minor version; it must equal the version stored in the database.
        /// </summary>
        public const string InternalApplicationVersion = "8.0";

        /// <summary>
        /// Database revision that belongs to <see cref="InternalApplicationVersion"/>.
        /// </summary>
        public const int DatabaseRevision = 0;

        /// <summary>
        /// Version the licence items are read for (major * 10 + minor).
        /// </summary>
        public const int LicenseVersion = 80;

        /// <summary>
        /// Version suffix of the metadata cache tables: major, minor (two digits each) and
        /// revision (four digits).
        /// </summary>
        public const string LibraryVersion = "08000000";

        /// <summary>
        /// Lowest multi-user service version the application works with.
        /// </summary>
        public const string MinMultiUserServiceServerVersion = "8.0";

        public const string SlsApplicationName = "OfficeLine";

        public const string SlsApplicationVersion = InternalApplicationVersion;

        public const string MarketingNameSage100 = "Renlarex 100";

        /// <summary>
        /// Default user name of the administrator.
        /// </summary>
        public const string AdminUser = "Admin";

        public const string WaehrungskennzeichenEUR = "EUR";

        /// <summary>
        /// Country code shown for a country: D, CH, A, L, or INT for international; an empty
        /// string for a value that is no single known country.
        /// </summary>
        public static string Laenderkennzeichen(CountryId countryId)
        {
            switch (countryId)
            {
                case CountryId.Germany:
                    return "D";
                case CountryId.Switzerland:
                    return "CH";
                case CountryId.Austria:
                    return "A";
                case CountryId.Luxembourg:
                    return "L";
                case CountryId.International:
                    return "INT";
                default:
                    return string.Empty;
            }
        }
    }
}

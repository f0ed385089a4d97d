namespace Renlarex.OfficeLine.Data
{
    public enum ConnectionStringTarget
    {
        AdoCom = 0,
        AdoCom2ndConnection = 1,
        AdoNet = 2,
        /// <summary>
        /// For creating linked tables in Access.
        /// </summary>
        AccessLink = 3,   // for create linked tables in Access
        AccessAdp = 4,     // for initial creation in Access
        MSServerAdministrationAdoNet = 5,
        AccessDAO = 6,
    }
}

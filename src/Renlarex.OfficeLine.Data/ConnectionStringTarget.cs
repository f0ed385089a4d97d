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

        // Names of another version:
        /// <summary>Source string for linked tables (as AccessLink).</summary>
        LinkSource = AccessLink,
        /// <summary>Linked-table string of a remote (hosted) global source (as AccessLink).</summary>
        Remote = AccessLink,
        /// <summary>Linked-table string of a hosted main source (as AccessLink).</summary>
        OfficeLine = AccessLink,
        /// <summary>The client's own ADO connection (as AdoCom).</summary>
        OfficeLineClient = AdoCom,
        /// <summary>The client's own ADO connection (as AdoCom).</summary>
        NoDatabaseOly = AdoCom,
    }
}

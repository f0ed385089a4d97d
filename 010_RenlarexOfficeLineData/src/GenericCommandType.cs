namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// SqlString is 0, so it is the default command type.
    /// </summary>
    public enum GenericCommandType
    {
        SqlString = 0,
        StoredProc,
    }
}

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// None is the default; UseServer is the only alternative.
    /// </summary>
    public enum DataRecordsetOption
    {
        None = 0,
        UseServer
    }
}

namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// A device that hands out transaction numbers (TAN) for a table and mandant.
    /// </summary>
    public interface ITanProvider
    {
        int GetTan(string tableName, short mandantId, short increment);
    }
}

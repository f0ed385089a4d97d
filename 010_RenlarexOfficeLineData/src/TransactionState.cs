namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Which kind of connection carries the device's open transaction, if any.
    /// </summary>
    public enum TransactionState
    {
        None = 0,
        AdoNet,
        AdoCom
    }
}

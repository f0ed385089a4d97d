namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Which kind of connection carries the device's open transaction, if any.
    /// </summary>
    public enum TransactionState
    {
        None = 0,
        AdoNet,
        AdoCom,

        // Names of another version:
        Idle = None,
        /// <summary>
        /// A transaction is open on a .NET connection.
        /// </summary>
        Active2ndNet = AdoNet
    }
}

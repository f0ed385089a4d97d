namespace Renlarex.OfficeLine.Data
{
    /// <summary>
    /// Unknown is -1, and it is distinct from None, which is 0. The comments show which backend
    /// reports each code.
    /// </summary>
    public enum GenericConnectionError
    {
        None = 0,
        Unknown = -1,
        PrimaryKeyViolation = 1,   // (Access, MS Server)
        SecondaryKeyViolation = 2,   // (Access, MS Server)
        ConstraintViolation = 10,  // (Oracle) 
        ConcurrencyError = 11,  // DataSet
        /// <summary>
        /// This can be dropped only if the fixed error condition is guaranteed and has been
        /// checked.
        /// </summary>
        DataWouldBeTruncated = 100, // (Softsql) - Nur droppbar, wenn die behobene Fehlerbedingung zugesichert (und geprüft war).
        UserDefinedError = 1000,
    }
}

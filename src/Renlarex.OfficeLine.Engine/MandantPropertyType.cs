namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Data type of a stored client property.
    /// </summary>
    public enum MandantPropertyType
    {
        Vnt = 0,
        Date = 1,
        Short = 2,
        Int = 3,
        Single = 4,
        Double = 5,
        Decimal = 6,
        EncryptedString = 7,
        FormatString = 8,

        // Names of another version for the same codes.
        String = Vnt,
        DateTime = Date
    }
}

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// Sales tax modes; values are numeric codes.
    /// </summary>
    public enum UmsatzsteuerMode
    {
        Frei = 0,
        Inland = 1,
        EuroMitUumsatzsteuerId = 2,
        EuroOhneUumsatzsteuerId = 3,
        Verbund = 4,
        Export = 5,

        // Name of another version: no tax mode given.
        NoTax = Frei,
    }
}

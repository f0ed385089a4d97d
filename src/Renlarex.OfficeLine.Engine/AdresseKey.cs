/*
 * Three fixed address keys with the negative handles -1, -2 and -3.
 */
namespace Renlarex.OfficeLine.Engine
{
    #region AdresseKey;

    public enum AdresseKey
    {
        HandleMandant = -1,
        HandleFinanzamt = -2,
        HandleSteuerberater = -3
    }
    #endregion
}

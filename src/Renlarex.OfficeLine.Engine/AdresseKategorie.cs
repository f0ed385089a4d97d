/*
 * Address categories with the sparse values 1, 11, 12, 13 and 21. Any integer cast to this type
 * must use exactly these numbers.
 */
namespace Renlarex.OfficeLine.Engine
{
    #region AdresseKategorie;
    public enum AdresseKategorie
    {
        Mandant = 1,
        Einmalkunden = 11,
        Einmallieferanten = 12,
        Sachkonten = 13,
        Zahlungsverkehr = 21
    }
    #endregion
}

/*
 * Four members numbered 0 to 3 without gaps, with Basis at zero.
 */
namespace Renlarex.OfficeLine.Engine
{
    public enum ArtikelMengenart
    {
        Basis = 0,
        Handel = 1,
        Verpackung = 2,
        Lager = 3
    }
}

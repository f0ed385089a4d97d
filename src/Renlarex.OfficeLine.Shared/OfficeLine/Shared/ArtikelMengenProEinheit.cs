/*
 * Holds three decimal quantities, settable only inside this assembly and read-only to outside
 * callers.
 */
namespace Renlarex.OfficeLine.Shared
{
    public class ArtikelMengenProEinheit
    {
        #region Members

        public decimal MengeBasis { get; internal set; }
        public decimal MengeHandel { get; internal set; }
        public decimal MengeVerpackung { get; internal set; }
        #endregion
    }
}

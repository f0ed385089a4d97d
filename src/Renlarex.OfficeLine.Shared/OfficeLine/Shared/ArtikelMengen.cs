using System;

namespace Renlarex.OfficeLine.Shared
{
    /// <summary>
    /// Umrechnung von Artikelmengen zwischen Lager- bzw. Handelsmengeneinheit und Basismengeneinheit.
    /// </summary>
    public static class ArtikelMengen
    {
        /// <summary>
        /// Rechnet eine Menge mit dem Umrechnungsfaktor um und rundet sie auf die Dezimalstellen der Zieleinheit.
        /// </summary>
        /// <param name="menge">Die umzurechnende Menge.</param>
        /// <param name="umrechnungsfaktor">Der Umrechnungsfaktor der Mengeneinheit zur Basismengeneinheit; 0 gilt als 1.</param>
        /// <param name="inBasis">True: Menge in Basismengeneinheit umrechnen (Menge * Faktor); False: aus der Basismengeneinheit (Menge / Faktor).</param>
        /// <param name="dezimalstellen">Dezimalstellen der Zieleinheit.</param>
        /// <param name="rundungsart">0: kaufmännisch runden, größer 0: aufrunden, kleiner 0: abrunden.</param>
        public static decimal Transform(decimal menge, decimal umrechnungsfaktor, bool inBasis, short dezimalstellen, short rundungsart)
        {
            if (umrechnungsfaktor == 0)
                umrechnungsfaktor = 1;

            decimal result = inBasis ? menge * umrechnungsfaktor : menge / umrechnungsfaktor;

            if (dezimalstellen < 0)
                dezimalstellen = 0;

            if (rundungsart == 0)
                return Math.Round(result, Math.Min((int)dezimalstellen, 28), MidpointRounding.AwayFromZero);

            decimal scale = 1;
            for (int i = 0; i < dezimalstellen && i < 28; i++)
                scale *= 10;

            return (rundungsart > 0 ? decimal.Ceiling(result * scale) : decimal.Floor(result * scale)) / scale;
        }
    }
}

namespace Renlarex.OfficeLine.Engine
{
    /// <summary>
    /// WaehrungUmrechnung gibt die kaufmännische Rundung auf lange Sicht von numerischen Währungsbeträgen vor.
    /// </summary>
    public class WaehrungUmrechnung
    {
        private Waehrung _waehrung1;
        private Waehrung _waehrung2;
        private decimal _summe1;
        private decimal _summe2;
        private short _mandantId;
        private int _periode;
        private double _rate;

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnung.
        /// </summary>
        public WaehrungUmrechnung()
            : this(null, null, 0, 0, 0)
        {
        }

        /// <summary>
        /// Erzeugt eine neue Instanz von WaehrungUmrechnung.
        /// </summary>
        /// <param name="waehrung1">Ausgangswährung.</param>
        /// <param name="waehrung2">Zielwährung.</param>
        /// <param name="mandantId">Mandant-Id der Waehrung</param> 
        /// <param name="periode">Periode der Waehrung.</param>
        /// <param name="rate">Wechselkurs.</param>
        public WaehrungUmrechnung(Waehrung waehrung1, Waehrung waehrung2, short mandantId, int periode, double rate)
        {
            // Both currencies are null when the instance is created through the parameterless
            // constructor.
            _waehrung1 = waehrung1;
            _waehrung2 = waehrung2;

            _mandantId = mandantId;
            _periode = periode;
            _rate = rate;

            // The running totals start at zero. The first Calculate call therefore returns the
            // full rounded result.
            _summe1 = 0;
            _summe2 = 0;
        }

        /// <summary>
        /// Setzt die Umrechnungsergebnisse zurück.
        /// </summary>
        public void Clear()
        {
            // Needed before a new document or block, because otherwise the totals of earlier calls
            // carry over.
            _summe1 = 0;
            _summe2 = 0;
        }

        /// <summary>
        /// Berechnet auf Währungsebene einen Betrag von Währung 1 in Währung 2 und gibt die Differenz zur bisher umgerechneten Betragssumme zurück.
        /// </summary>
        /// <param name="betrag">Betrag.</param>
        /// <returns>Differenz.</returns>
        public decimal Calculate(decimal betrag)
        {
            decimal retval;

            // Without currencies the amount is passed through and no totals are kept.
            if (_waehrung1 == null || _waehrung2 == null)
            {
                retval = betrag;
            }
            else
            {
                // Only the running total is converted, never the single amount. The sum of all
                // returned differences therefore always equals the rounded conversion of the
                // total. Example: if the rounded totals after three calls are 0.33, 0.67 and 1.00,
                // the calls return 0.33, 0.34 and 0.33.
                _summe1 += betrag;
                decimal sumDiff = _waehrung2.CalculateBetrag(_mandantId, _periode, _summe1, _rate, _waehrung1);
                retval = sumDiff - _summe2;
                _summe2 = sumDiff;
            }

            return retval;
        }
    }
}

/*
 * A list of accounts sharing one fixed-account type and tax code, with a validity flag that the
 * loaders clear when any row of the group is incomplete.
 */
using System;
using System.Collections.Generic;

namespace Renlarex.OfficeLine.Engine
{
    internal class FestkontoList : List<Konto>
    {
        private short _typ;
        private short _steuercode;
        private bool _isValid;

        public FestkontoList()
        {
            _isValid = true;
        }

        #region properties

        internal short Typ
        {
            get { return _typ; }
            set { _typ = value; }
        }

        internal short Steuercode
        {
            get { return _steuercode; }
            set { _steuercode = value; }
        }

        internal bool IsValid
        {
            get { return _isValid; }
            set { _isValid = value; }
        }

        #endregion

        /// <summary>
        /// Returns the first entry valid on or before the date. That is the newest applicable entry
        /// only because the loaders fill the list newest first. Returns null when every entry is
        /// later.
        /// </summary>
        public Konto GetByDate(DateTime date)
        {
            //Die Liste ist nach Gültigkeitsdatum absteigend sortiert
            foreach (Konto festKonto in this)
            {
                if (festKonto.FestkontoGueltigAb <= date)
                    return festKonto;
            }
            return null;
        }
    }
}
